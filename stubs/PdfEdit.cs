// Stand-in for PdfEdit (not served): thin wrappers with its names over PDFsharp 6.2.4; a font resolver for Linux fonts; no compression.
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using PS = PdfSharp;
using PSP = PdfSharp.Pdf;
using PSD = PdfSharp.Drawing;

namespace PdfEdit
{
    /// <summary>
    /// Wraps PDFsharp documents, pages and drawing objects under PdfEdit's names and turns
    /// compression off for every document it wraps. Fonts resolve through LinuxFontResolver, which
    /// Ensure installs once unless a resolver is already set. Landscape pages keep a portrait sheet
    /// whose drawing origin XGraphics shifts down.
    /// </summary>
    public enum PageOrientation { Portrait, Landscape }
    public enum PageSize { Undefined, A4, Letter, A7_105_x_148 }
    internal sealed class LinuxFontResolver : PdfSharp.Fonts.IFontResolver
    {
        static readonly string[] Regular = { "/usr/share/fonts/truetype/liberation/LiberationSans-Regular.ttf", "/usr/share/fonts/truetype/liberation2/LiberationSans-Regular.ttf", "/usr/share/fonts/truetype/dejavu/DejaVuSans.ttf" };
        static readonly string[] Bold = { "/usr/share/fonts/truetype/liberation/LiberationSans-Bold.ttf", "/usr/share/fonts/truetype/liberation2/LiberationSans-Bold.ttf", "/usr/share/fonts/truetype/dejavu/DejaVuSans-Bold.ttf" };
        /// <summary>
        /// Family and italic are ignored here, so every XFont renders in Liberation Sans or DejaVu
        /// Sans, regular or bold, rather than in the family it names.
        /// </summary>
        public PdfSharp.Fonts.FontResolverInfo ResolveTypeface(string family, bool bold, bool italic) => new PdfSharp.Fonts.FontResolverInfo(bold ? "B" : "R");
        public byte[] GetFont(string face) { foreach (var p in face == "B" ? Bold : Regular) if (File.Exists(p)) return File.ReadAllBytes(p); throw new FileNotFoundException("no TrueType font for " + face); }
        static bool done;
        internal static void Ensure() { if (done) return; done = true; if (PdfSharp.Fonts.GlobalFontSettings.FontResolver == null) PdfSharp.Fonts.GlobalFontSettings.FontResolver = new LinuxFontResolver(); }
    }
}
namespace PdfEdit.Pdf
{
    public class PdfDocument
    {
        internal PSP.PdfDocument Inner;
        public PdfDocument() : this(new PSP.PdfDocument()) { }
        internal PdfDocument(PSP.PdfDocument inner) { Inner = inner; Inner.Options.NoCompression = true; Inner.Options.CompressContentStreams = false; }
        public PdfPages Pages => new PdfPages(this);
        public PdfPage AddPage() => new PdfPage(Inner.AddPage());
        public PdfPage AddPage(PdfPage page) => new PdfPage(Inner.AddPage(page.Inner));
        public void Save(string path) => Inner.Save(path);
        public void SetLicenseInfo(string companyName, string licenseKey) { }
    }
    public class PdfPages : IEnumerable<PdfPage>
    {
        readonly PdfDocument doc; internal PdfPages(PdfDocument d) { doc = d; }
        public int Count => doc.Inner.Pages.Count;
        public PdfPage this[int index] => new PdfPage(doc.Inner.Pages[index]);
        public void RemoveAt(int index) => doc.Inner.Pages.RemoveAt(index);
        public IEnumerator<PdfPage> GetEnumerator() { for (int i = 0; i < doc.Inner.Pages.Count; i++) yield return new PdfPage(doc.Inner.Pages[i]); }
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }
    public class PdfPage
    {
        internal PSP.PdfPage Inner; PageSize size = PageSize.Undefined; PageOrientation orientation;
        internal PdfPage(PSP.PdfPage inner) { Inner = inner; }
        public PageOrientation Orientation { get => orientation; set { orientation = value; Apply(); } }
        public PageSize Size { get => size; set { size = value; Apply(); } }
        public PSD.XUnit Width => Inner.Width;
        public PSD.XUnit Height => Inner.Height;
        void Apply()
        {
            double w, h;   // portrait dimensions in points
            switch (size)
            {
                case PageSize.Letter: w = 612; h = 792; break;
                case PageSize.A4: w = 595.276; h = 841.89; break;
                case PageSize.A7_105_x_148: w = 105 / 25.4 * 72; h = 148 / 25.4 * 72; break;
                default: w = Inner.Width.Point; h = Inner.Height.Point; if (w > h) { var t = w; w = h; h = t; } break;
            }
            // Landscape too is the portrait sheet w x h: XGraphics.FromPdfPage moves its origin.
            Inner.Orientation = PS.PageOrientation.Portrait;
            Inner.Width = PSD.XUnit.FromPoint(w);
            Inner.Height = PSD.XUnit.FromPoint(h);
        }
    }
}
namespace PdfEdit.Pdf.IO
{
    public enum PdfDocumentOpenMode { Modify, Import, ReadOnly, InformationOnly }
    public static class PdfReader
    {
        public static PdfDocument Open(string path) => Open(path, PdfDocumentOpenMode.Modify);
        public static PdfDocument Open(string path, PdfDocumentOpenMode mode) => new PdfDocument(PSP.IO.PdfReader.Open(path, (PSP.IO.PdfDocumentOpenMode)Enum.Parse(typeof(PSP.IO.PdfDocumentOpenMode), mode.ToString())));
    }
}
namespace PdfEdit.Drawing
{
    public sealed class XFont { internal PSD.XFont Inner; public XFont(string familyName, double emSize) { LinuxFontResolver.Ensure(); Inner = new PSD.XFont(familyName, emSize); } }
    public sealed class XPen
    {
        internal PSD.XPen Inner;
        public XPen(System.Drawing.Color color, double width) { Inner = new PSD.XPen(PSD.XColor.FromArgb(color.A, color.R, color.G, color.B), width); }
        public XPen(PSD.XColor color, double width) { Inner = new PSD.XPen(color, width); }
    }
    public static class XColors { public static PSD.XColor Black => PSD.XColors.Black; }
    public static class XBrushes { public static PSD.XBrush Black => PSD.XBrushes.Black; }
    public sealed class XImage : IDisposable { internal PSD.XImage Inner; public static XImage FromFile(string path) => new XImage { Inner = PSD.XImage.FromFile(path) }; public void Dispose() => Inner.Dispose(); }
    public sealed class XGraphics : IDisposable
    {
        PSD.XGraphics g;
        public static XGraphics FromPdfPage(Pdf.PdfPage page)
        {
            LinuxFontResolver.Ensure();
            var g = PSD.XGraphics.FromPdfPage(page.Inner);
            // The program draws a landscape page with its origin (height - width) below the top edge.
            if (page.Orientation == PageOrientation.Landscape) g.TranslateTransform(0, page.Height.Point - page.Width.Point);
            return new XGraphics { g = g };
        }
        public void DrawString(string s, XFont font, PSD.XBrush brush, System.Drawing.Point point) => g.DrawString(s ?? "", font.Inner, brush, new PSD.XPoint(point.X, point.Y));
        public void DrawLine(XPen pen, System.Drawing.Point pt1, System.Drawing.Point pt2) => g.DrawLine(pen.Inner, pt1.X, pt1.Y, pt2.X, pt2.Y);
        public void DrawImage(XImage image, System.Drawing.Point point) => g.DrawImage(image.Inner, point.X, point.Y);
        public void Dispose() => g.Dispose();
    }
}

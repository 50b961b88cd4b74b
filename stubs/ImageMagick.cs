// Stand-in for ImageMagick (Magick.NET aborts under Mono beside libgdiplus): rasterises PDF pages with Debian's gs.
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;

namespace ImageMagick
{
    /// <summary>
    /// Reads PDF bytes by running Ghostscript into one PNG per page at the settings' density (72
    /// when unset), one-bit when UseMonochrome is set, and writes a page back either as those PNG
    /// bytes or as a one-page PDF sized from the density; the Compression setting is never read.
    /// </summary>
    public enum MagickFormat { Png, Pdf }
    public enum CompressionMethod { Undefined, NoCompression, LZMA }
    public sealed class Density { public Density(double x, double y) { X = x; Y = y; } public double X { get; } public double Y { get; } }
    public sealed class MagickReadSettings { public Density Density { get; set; } public bool UseMonochrome { get; set; } public CompressionMethod Compression { get; set; } }
    public sealed class MagickImage : IDisposable
    {
        readonly byte[] png; readonly double dpiX, dpiY;
        internal MagickImage(byte[] png, double dpiX, double dpiY) { this.png = png; this.dpiX = dpiX; this.dpiY = dpiY; }
        public void Write(Stream stream, MagickFormat format)
        {
            if (format == MagickFormat.Png) { stream.Write(png, 0, png.Length); return; }
            var img = iTextSharp.text.Image.GetInstance(png);
            float w = img.Width * 72f / (float)dpiX, h = img.Height * 72f / (float)dpiY;
            var doc = new iTextSharp.text.Document(new iTextSharp.text.Rectangle(w, h), 0, 0, 0, 0);
            var ms = new MemoryStream();
            iTextSharp.text.pdf.PdfWriter.GetInstance(doc, ms);
            doc.Open(); img.ScaleAbsolute(w, h); img.SetAbsolutePosition(0, 0); doc.Add(img); doc.Close();
            var bytes = ms.ToArray(); stream.Write(bytes, 0, bytes.Length);
        }
        public void Dispose() { }
    }
    public sealed class MagickImageCollection : List<MagickImage>, IDisposable
    {
        public void Read(byte[] data, MagickReadSettings settings)
        {
            double dx = settings?.Density?.X ?? 72, dy = settings?.Density?.Y ?? dx;
            string dir = Path.Combine(Path.GetTempPath(), "magick-standin-" + Guid.NewGuid().ToString("N"));
            Directory.CreateDirectory(dir);
            try
            {
                string input = Path.Combine(dir, "in.pdf"); File.WriteAllBytes(input, data);
                string device = settings != null && settings.UseMonochrome ? "pngmono" : "png16m";
                var psi = new ProcessStartInfo("gs", $"-q -dSAFER -dBATCH -dNOPAUSE -sDEVICE={device} -r{dx}x{dy} -sOutputFile=\"{Path.Combine(dir, "p%04d.png")}\" \"{input}\"")
                { UseShellExecute = false, RedirectStandardError = true, RedirectStandardOutput = true };
                using (var p = Process.Start(psi)) { string err = p.StandardError.ReadToEnd(); p.StandardOutput.ReadToEnd(); p.WaitForExit(); if (p.ExitCode != 0) throw new InvalidOperationException("gs failed: " + err); }
                var pages = Directory.GetFiles(dir, "p*.png"); Array.Sort(pages, StringComparer.Ordinal);
                foreach (var f in pages) Add(new MagickImage(File.ReadAllBytes(f), dx, dy));
            }
            finally { try { Directory.Delete(dir, true); } catch { } }
        }
        public void Dispose() { }
    }
}

// The three iTextSharp 5 members that iTextSharp.LGPLv2.Core lacks, over its own API.
using System.IO;
namespace iTextSharp.text
{
    public static class ITextSharp5Compat
    {
        /// <summary>
        /// C# 14 extension members on the types themselves, so callers keep writing PageSize.LETTER
        /// and Image.GetInstance(bitmap, format) as in iTextSharp 5.
        /// </summary>
        extension(PageSize)
        {
            public static Rectangle LETTER => PageSize.Letter;
        }
        extension(Image)
        {
            public static Image GetInstance(System.Drawing.Image image, System.Drawing.Imaging.ImageFormat format)
            {
                // The bitmap is encoded into memory in the given format, and those bytes go to the
                // library's byte-array overload.
                using (var ms = new MemoryStream()) { image.Save(ms, format); return Image.GetInstance(ms.ToArray()); }
            }
        }
    }
}
namespace iTextSharp.text.pdf
{
    public static class PdfCopyCompat
    {
        public static void AddDocument(this PdfCopy copy, PdfReader reader)
        {
            // Pages are numbered from 1, so every page is imported in order.
            for (int i = 1; i <= reader.NumberOfPages; i++) copy.AddPage(copy.GetImportedPage(reader, i));
        }
    }
}

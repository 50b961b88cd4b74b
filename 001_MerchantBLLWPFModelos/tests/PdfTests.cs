/*
 * Tests label PDF handling: builds letter-size PDFs with iTextSharp, stamps them with
 * clsPDF.Base64Converter, reworks one through ManipulatePdfMEL, and checks the result by reading
 * page content with iTextSharp or extracting text with Ghostscript.
 */
using System;
using System.IO;
using System.Text;
using iTextSharp.text;
using iTextSharp.text.pdf;
using MerchantBLLWPF.Modelos;
using Xunit;

public class PdfTests
{
    /// <summary>
    /// Returns a LETTER-size PDF as base64 with one paragraph "GUIA i" per page; for example, 2
    /// pages hold "GUIA 0" and "GUIA 1".
    /// </summary>
    static string LabelPdf(int pages)
    {
        var ms = new MemoryStream();
        var doc = new Document(PageSize.LETTER);
        PdfWriter.GetInstance(doc, ms);
        doc.Open();
        for (int i = 0; i < pages; i++) { if (i > 0) doc.NewPage(); doc.Add(new Paragraph("GUIA " + i)); }
        doc.Close();
        return Convert.ToBase64String(ms.ToArray());
    }

    [Fact]
    public void Base64ConverterStampsTheOrderOnEveryPage()
    {
        var result = new clsPDF().Base64Converter(LabelPdf(2), "770011", "55", "SKU-55", 3, "FEDEX", 23, "REF-9");

        var reader = new PdfReader(Convert.FromBase64String(result));
        Assert.Equal(2, reader.NumberOfPages);
        for (int p = 1; p <= 2; p++)
        {
            // Searches each page's raw content stream, not extracted text.
            string content = Encoding.ASCII.GetString(reader.GetPageContent(p));
            Assert.Contains("770011", content);
            Assert.Contains("SKU-55", content);
        }
    }

    /// <summary>
    /// Writes the PDF to a temp file and reads the text that Ghostscript's txtwrite device prints
    /// to standard output, so gs must be on the PATH.
    /// </summary>
    static string Text(string base64)
    {
        string path = Path.GetTempFileName();
        File.WriteAllBytes(path, Convert.FromBase64String(base64));
        var psi = new System.Diagnostics.ProcessStartInfo("gs", "-q -dNOPAUSE -dBATCH -dSAFER -sDEVICE=txtwrite -sOutputFile=- \"" + path + "\"") { UseShellExecute = false, RedirectStandardOutput = true };
        using (var p = System.Diagnostics.Process.Start(psi)) { string t = p.StandardOutput.ReadToEnd(); p.WaitForExit(); return t; }
    }

    [Fact]
    public void TheReworkPutsTheLabelOnTheLabelPageAndTheStampStaysReadable()
    {
        Directory.CreateDirectory(@"C:\MerchantExportCBT\guias");
        string reworked = new mdlMercadoLibre().ManipulatePdfMEL(LabelPdf(1), "770012");
        var page = new PdfReader(Convert.FromBase64String(reworked)).GetPageSize(1);
        // 283.46 × 566.93 points is 100 × 200 mm (1 mm = 72/25.4 pt), compared to one decimal
        // place.
        Assert.Equal(283.46f, page.Width, 1);
        Assert.Equal(566.93f, page.Height, 1);

        string stamped = new clsPDF().Base64Converter(reworked, "770012", "56", "SKU-56", 2, "MEL Distribution", 27, "REF-10");

        string text = Text(stamped);
        Assert.Contains("GUIA 0", text);
        Assert.Contains("SO: 770012", text);
        Assert.Contains("SKU-56", text);
        Assert.Contains("QTY: 2", text);
        // A non-PDF input makes the rework return "0".
        Assert.Equal("0", new mdlWalmart().ManipulatePdf("no es un pdf", "770012"));
    }
}

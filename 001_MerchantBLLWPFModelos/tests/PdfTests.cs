using System;
using System.IO;
using System.Text;
using iTextSharp.text;
using iTextSharp.text.pdf;
using MerchantBLLWPF.Modelos;
using Xunit;

public class PdfTests
{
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
            string content = Encoding.ASCII.GetString(reader.GetPageContent(p));
            Assert.Contains("770011", content);
            Assert.Contains("SKU-55", content);
        }
    }
}

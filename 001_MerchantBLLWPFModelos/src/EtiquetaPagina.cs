using System;
using System.IO;
using iTextSharp.text;
using iTextSharp.text.pdf;

namespace MerchantBLLWPF.Modelos
{
    /// <summary>
    /// Label rework shared by the marketplace clients (ManipulatePdf*): every page of the label is
    /// placed on the 10 × 20 cm page of the label printers, fitted to it and turned a quarter turn
    /// when it is wider than high, written to C:\MerchantExportCBT\guias\&lt;sale_order_id&gt;.pdf
    /// and returned as base64. "0" on failure, as in mdlClaro.ManipulatePdf.
    /// </summary>
    internal static class EtiquetaPagina
    {
        internal static string Rehace(string origenBase64, string sale_order_id)
        {
            try
            {
                string destino = @"C:\MerchantExportCBT\guias\" + sale_order_id + ".pdf";
                PdfReader reader = new PdfReader(Convert.FromBase64String(origenBase64));
                Rectangle pagina = new Rectangle(10 / 2.54f * 72f, 20 / 2.54f * 72f);
                Document document = new Document(pagina, 0, 0, 0, 0);
                // The stream is closed here: iTextSharp.LGPLv2.Core's Close leaves it open.
                using FileStream salida = new FileStream(destino, FileMode.Create);
                PdfWriter writer = PdfWriter.GetInstance(document, salida);
                writer.StrictImageSequence = true;
                document.Open();
                for (int i = 1; i <= reader.NumberOfPages; i++)
                {
                    document.NewPage();
                    Rectangle origen = reader.GetPageSize(i);
                    bool horizontal = origen.Width > origen.Height;
                    Image image = Image.GetInstance(writer.GetImportedPage(reader, i));
                    float ancho = horizontal ? origen.Height : origen.Width;
                    float alto = horizontal ? origen.Width : origen.Height;
                    image.ScalePercent(Math.Min(pagina.Width / ancho, pagina.Height / alto) * 100f);
                    if (horizontal)
                        image.RotationDegrees = 90;
                    image.SetAbsolutePosition(0, 0);
                    document.Add(image);
                }
                document.Close();
                salida.Close();
                return Convert.ToBase64String(File.ReadAllBytes(destino));
            }
            catch (Exception)
            {
                return "0";
            }
        }
    }
}

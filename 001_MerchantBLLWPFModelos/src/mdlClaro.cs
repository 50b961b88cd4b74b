/*
 * Fetches order details and label documents from a remote REST API and reshapes label PDFs onto a
 * 10 by 20 cm page. GetOrder and GetLabel first read a local order row through clsConexion to get
 * the remote order id. They sign the request with a SHA-256 hex digest of a public key string, the
 * current local time and a private key string, and put key, digest and time in the URL path.
 * ActualizaEstatus writes the status from a fetched order into sale_order_header. The two Pdf
 * methods decode a base64 PDF, draw each page as a scaled image into a file under the guias
 * folder, and return that file as base64.
 */
using System;
using System.Configuration;
using System.Data;
using RestSharp;
using iTextSharp.text;
using System.Text;
using System.Security.Cryptography;
using Newtonsoft.Json;
using iTextSharp.text.pdf;
using System.IO;

namespace MerchantBLLWPF.Modelos
{
    /// <summary>
    /// Keeps no state; each call creates its own clsConexion and HTTP client.
    /// </summary>
    public class mdlClaro
    {
        public clsPedidoClaro GetOrder(string pedido)
        {
            try
            {
                clsConexion cn = new clsConexion();
                DataTable table = cn.TraeDataTable("SELECT * FROM m_claroshoporderitem WHERE claroshop_order_number=@pedido",
                    new MySqlConnector.MySqlParameter[] { new MySqlConnector.MySqlParameter("@pedido", pedido) }, CommandType.Text);

                // If the order has no rows, Rows[0] throws IndexOutOfRangeException and the catch
                // returns null. The same happens when TraeDataTable logged a query error and
                // returned an empty table.
                DataRow dr = table.Rows[0];

                // Builds local time as yyyy-MM-ddTHH:mm:ss, with the T copied literally; 9:05:03
                // gives ...T09:05:03. The same string is both hashed and sent in the URL.
                string dateValue = DateTime.Now.ToString("yyyy-MM-dd") + DateTime.Now.ToString("THH") + DateTime.Now.ToString(":mm") + DateTime.Now.ToString(":ss");

                var sha256 = SHA256.Create();
                // The digest input is public key, time and private key joined with no separator,
                // encoded as UTF-8.
                byte[] inputBytes = Encoding.UTF8.GetBytes("YOUR_CLAROSHOP_PUBLIC_KEY" + dateValue + "YOUR_CLAROSHOP_PRIVATE_KEY");
                byte[] hash = sha256.ComputeHash(inputBytes);
                StringBuilder sb = new StringBuilder();

                foreach (var t in hash)
                {
                    // Each byte becomes two lowercase hex digits, so the 32-byte digest turns into
                    // a 64-character string.
                    sb.Append(t.ToString("x2"));  // convert to string
                }

                // The path is key / digest / time, followed by action=detallepedido and nopedido
                // set to the row's cs_id. The base URL comes from an app setting.
                var client = new RestClient(ConfigurationManager.AppSettings["ClaroHost"] + "/apicm/v1/" + "YOUR_CLAROSHOP_PUBLIC_KEY" + "/" + sb + "/" + dateValue + "/" + "pedidos?action=" + "detallepedido" + "&nopedido=" + dr["cs_id"]);
                RestRequest request = new RestRequest("", Method.GET, DataFormat.Json) { Timeout = 0, ReadWriteTimeout = 0 };
                IRestResponse response = client.Execute(request);

                // The body is parsed whatever the HTTP status; invalid JSON throws and yields
                // null.
                clsPedidoClaro pedidoResponse = JsonConvert.DeserializeObject<clsPedidoClaro>(response.Content);

                return pedidoResponse;
            }
            catch (Exception ex)
            {
                return null;
            }
        }

        /// <summary>
        /// Returns the affected row count. It returns 0 when pedido or its estatuspedido is null
        /// (the exception is caught) or when clsConexion logged a database error.
        /// </summary>
        public int ActualizaEstatus(clsPedidoClaro pedido, string referencia)
        {
            int rowsAffected = 0;

            try
            {
                clsConexion cn = new clsConexion();
                // Every header row with this reference_order_number gets the same shipping_status.
                rowsAffected = cn.EjecutaConsulta("UPDATE sale_order_header SET shipping_status = @shipping_status WHERE reference_order_number=@reference_order_number",
                    new MySqlConnector.MySqlParameter[] { new MySqlConnector.MySqlParameter("@shipping_status", pedido.estatuspedido.estatus), new MySqlConnector.MySqlParameter("@reference_order_number", referencia) }, CommandType.Text);
            }
            catch (Exception ex)
            {
            }

            return rowsAffected;
        }

        /// <summary>
        /// customer_id 80 reads the cs_id item table; any other value reads the sr_id item table.
        /// The remote call differs only in which id goes into nopedido.
        /// </summary>
        public clsGuiaClaro GetLabel(string pedido, int customer_id)
        {
            try
            {
                clsConexion cn = new clsConexion();
                // Both queries keep only items whose id occurs at most once in its table, with
                // estatus 'Embarcado', for this one reference_order_number. GROUP BY leaves at
                // most one row.
                DataTable table = customer_id == 80
                    ? cn.TraeDataTable(
                        "SELECT (SELECT count(z.cs_id) FROM m_claroshoporderitem AS z WHERE a.cs_id = z.cs_id) AS count, a.cs_id, a.claroshop_order_number, a.estatus, a.guia, a.estatus_guia, b.sale_order_id, b.date_add FROM m_claroshoporderitem AS a LEFT JOIN sale_order_header AS b ON a.claroshop_order_number = b.reference_order_number WHERE (SELECT count(z.cs_id) FROM m_claroshoporderitem AS z WHERE a.cs_id = z.cs_id) <= 1 AND a.estatus = 'Embarcado' AND b.date_add >= '2019-09-04' AND b.reference_order_number = @pedido GROUP BY b.reference_order_number ORDER BY a.estatus"
                        , new MySqlConnector.MySqlParameter[] { new MySqlConnector.MySqlParameter("@pedido", pedido) }, CommandType.Text)
                    : cn.TraeDataTable(
                        "SELECT (SELECT count(z.sr_id) FROM m_searsorderitem AS z WHERE a.sr_id = z.sr_id) AS count, a.sr_id, a.sears_order_number, a.estatus, a.guia, a.estatus_guia, b.sale_order_id, b.date_add FROM m_searsorderitem AS a LEFT JOIN sale_order_header AS b ON a.sears_order_number = b.reference_order_number WHERE (SELECT count(z.sr_id) FROM m_searsorderitem AS z WHERE a.sr_id = z.sr_id) <= 1 AND a.estatus = 'Embarcado' AND b.date_add >= '2019-09-04' AND b.reference_order_number = @pedido GROUP BY b.reference_order_number ORDER BY a.estatus"
                        , new MySqlConnector.MySqlParameter[] { new MySqlConnector.MySqlParameter("@pedido", pedido) }, CommandType.Text);

                // No matching row, for example when an item id appears twice, ends in
                // IndexOutOfRangeException and a null result.
                DataRow dr = table.Rows[0];

                string dateValue = DateTime.Now.ToString("yyyy-MM-dd") + DateTime.Now.ToString("THH") + DateTime.Now.ToString(":mm") + DateTime.Now.ToString(":ss");

                var sha256 = SHA256.Create();
                byte[] inputBytes = Encoding.UTF8.GetBytes("YOUR_CLAROSHOP_PUBLIC_KEY" + dateValue + "YOUR_CLAROSHOP_PRIVATE_KEY");
                byte[] hash = sha256.ComputeHash(inputBytes);
                StringBuilder sb = new StringBuilder();

                foreach (var t in hash)
                {
                    sb.Append(t.ToString("x2"));  // convert to string
                }

                // Same signed URL as GetOrder but with action=guiasyanexos; the id column follows
                // the customer_id branch.
                var client = new RestClient(ConfigurationManager.AppSettings["ClaroHost"] + "/apicm/v1/" + "YOUR_CLAROSHOP_PUBLIC_KEY" + "/" + sb + "/" + dateValue + "/" + "pedidos?action=" + "guiasyanexos" + "&nopedido=" + (customer_id == 80 ? dr["cs_id"] : dr["sr_id"]));
                RestRequest request = new RestRequest("", Method.GET, DataFormat.Json) { Timeout = 0, ReadWriteTimeout = 0 };
                IRestResponse response = client.Execute(request);
                clsGuiaClaro guiaResponse = JsonConvert.DeserializeObject<clsGuiaClaro>(response.Content);

                return guiaResponse;
            }
            catch (Exception ex)
            {
                return null;
            }
        }

        /// <summary>
        /// Returns the rebuilt PDF as base64, or "0" on any failure, such as invalid base64, an
        /// unreadable PDF or a missing guias folder.
        /// </summary>
        public string ManipulatePdf(string origenBase64, string sale_order_id)
        {
            try
            {
                // FileMode.Create replaces an existing file, so a second call for the same
                // sale_order_id overwrites the first.
                string pdfDestinationPath = @"C:\MerchantExportCBT" + @"\guias\" + sale_order_id + @".pdf";

                PdfReader reader = new PdfReader(new MemoryStream(Convert.FromBase64String(origenBase64)));

                // Only page 1 is measured; its width decides the scaling for every page.
                Rectangle rReal = reader.GetPageSize(1);
                float origHeight = rReal.Height;
                float origWidth  = rReal.Width;

                // 10 cm gives 10 / 2.54 * 72 ≈ 283.5 points of width and 20 cm gives ≈ 566.9
                // points of height, with all margins at 0.
                Document document = new Document(new Rectangle(CmAUnits(10), CmAUnits(20)), 0, 0, 0, 0);

                document.AddAuthor("Lormelix");
                document.AddCreator("Merchant Ultimate");
                document.AddKeywords("guia, merchant, lormelix, pedido, " + sale_order_id);
                document.AddSubject("Guia pedido " + sale_order_id);
                document.AddTitle("Guia pedido " + sale_order_id);

                PdfWriter writer = PdfWriter.GetInstance(
                    document,
                    new FileStream(pdfDestinationPath, FileMode.Create));
                writer.StrictImageSequence = true;
                // The writer has to be attached before Open, and Open has to come before any
                // NewPage or Add.
                document.Open();

                for (int pageIndex = 1; pageIndex <= reader.NumberOfPages; pageIndex++)
                {
                    // Gives one output page per source page. On the first pass the page is still
                    // empty, so no blank page is added.
                    document.NewPage();

                    PdfImportedPage page = writer.GetImportedPage(reader, pageIndex);
                    iTextSharp.text.Image image = iTextSharp.text.Image.GetInstance(page);

                    // A width of exactly 792 points shrinks the image to 98% and shifts it 30
                    // points left and 50 down. Any other width enlarges it to 130% from the
                    // bottom-left corner. Content beyond the 283.5 by 566.9 page falls outside it.
                    if (origWidth == 792)
                    {
                        image.ScalePercent(98);
                        image.SetAbsolutePosition(-30, -50);
                    }
                    else 
                    {
                        image.ScalePercent(130);
                        image.SetAbsolutePosition(0, 0);
                    }

                    document.Add(image);
                }

                // Close finishes the PDF before ReadAllBytes reads the file back.
                document.Close();

                return Convert.ToBase64String(File.ReadAllBytes(pdfDestinationPath));
            }
            catch (Exception ex)
            {
                return "0";
            }
        }

        /// <summary>
        /// Uses the same pipeline as ManipulatePdf, but every page is drawn at 95% and shifted 10
        /// points left, whatever the page size.
        /// </summary>
        public string ManipulatePdfSears(string origenBase64, string sale_order_id)
        {
            try
            {
                string pdfDestinationPath = @"C:\MerchantExportCBT" + @"\guias\" + sale_order_id + @".pdf";

                PdfReader reader = new PdfReader(new MemoryStream(Convert.FromBase64String(origenBase64)));

                Rectangle rReal = reader.GetPageSize(1);
                float origHeight = rReal.Height;
                float origWidth = rReal.Width;

                Rectangle rTarget = new Rectangle(CmAUnits(10), CmAUnits(20));
                float targetHeight = rTarget.Height;
                float targetWidth = rTarget.Width;

                float scaleHeight = targetHeight / origHeight;
                float scaleWidth  = targetWidth  / origWidth;

                Document document = new Document(new Rectangle(CmAUnits(10), CmAUnits(20)), 0, 0, 0, 0);

                document.AddAuthor("Lormelix");
                document.AddCreator("Merchant Ultimate");
                document.AddKeywords("guia, merchant, lormelix, pedido, " + sale_order_id);
                document.AddSubject("Guia pedido " + sale_order_id);
                document.AddTitle("Guia pedido " + sale_order_id);

                PdfWriter writer = PdfWriter.GetInstance(
                    document,
                    new FileStream(pdfDestinationPath, FileMode.Create));
                writer.StrictImageSequence = true;
                document.Open();

                for (int pageIndex = 1; pageIndex <= reader.NumberOfPages; pageIndex++)
                {
                    document.NewPage();

                    PdfImportedPage page = writer.GetImportedPage(reader, pageIndex);
                    iTextSharp.text.Image image = iTextSharp.text.Image.GetInstance(page);

                    image.ScalePercent(95);
                    image.SetAbsolutePosition(-10, 0);

                    document.Add(image);
                }

                document.Close();

                // As in ManipulatePdf, the file is read only after Close has finished it.
                return Convert.ToBase64String(File.ReadAllBytes(pdfDestinationPath));
            }
            catch (Exception ex)
            {
                return "0";
            }
        }

        /// <summary>
        /// Divides by 2.54 to get inches and multiplies by 72 points per inch; 20 cm gives about
        /// 566.93.
        /// </summary>
        private float CmAUnits(float cm)
        {
            return cm / 2.54f * 72f;
        }
    }
}

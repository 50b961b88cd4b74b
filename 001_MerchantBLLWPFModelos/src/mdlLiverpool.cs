/*
 * Sends shipment and tracking confirmations to two marketplace order APIs, downloads their
 * shipping-label zip archives, and re-lays the label PDFs onto 10 x 20 cm pages. The Confirm
 * methods issue a PUT against the host named in the LiverpoolHost or CoppelHost app setting and
 * log each request with its response, or the exception message, as a row in pcg_request. The
 * GetLabel methods unpack PDF entries from the downloaded archive and write them to
 * C:\MerchantExportCBT\guias\{sale_order_id}.pdf. The ManipulatePdf methods take a base64 label
 * and rewrite that same file with the reformatted version. The class keeps no fields, so that
 * per-order file path is the only state the methods share, and a later call overwrites whatever an
 * earlier one wrote there.
 */
using Newtonsoft.Json;
using RestSharp;
using System;
using System.Configuration;
using System.Collections.Generic;
using System.Data;
using System.Drawing.Imaging;
using System.IO;
using System.IO.Compression;
using System.Net.Http;
using System.Net.Http.Headers;
using System.Security.Cryptography.X509Certificates;
using System.Net.Security;
using System.Net;
using System.Xml.Schema;
using System.Xml.Serialization;
using System.Security.Cryptography;
using iTextSharp.text;
using iTextSharp.text.pdf;
using iTextSharp.text.exceptions;
using MySqlConnector;

namespace MerchantBLLWPF.Modelos
{
    /// <summary>
    /// Holds no instance state; each method creates its own clsConexion or clsPDF, so an instance
    /// can be created for a single call.
    /// </summary>
    public class mdlLiverpool
    {
        /// <summary>
        /// Sends a tracking payload for an order to the LiverpoolHost API and returns true once the
        /// request has run and been logged. carrier_name fills both carrier_code and carrier_name,
        /// and it also selects carrier_url.
        /// </summary>
        public bool ConfirmShippingTrackingNumberLP(string reference_order_number, string tracking_number, string carrier_name, string sale_order_id)
        {
            clsConexion _conexion = new clsConexion();
            // The payload is built outside the try so the catch block can still serialize it into
            // the log row.
            var lstrackingCreate = new
            {
                carrier_code = carrier_name,
                carrier_name = carrier_name,
                carrier_url = carrier_name == "DHL" ? "https://www.dhl.com/mx-es/home.html" : "https://www.fedex.com/es-mx/home.html",
                tracking_number = tracking_number
            };
            try
            {
                // A 14-character reference loses its last two characters, so "12345678901234"
                // becomes "123456789012". Any other length is used as given, and a null reference
                // throws here and ends in the catch.
                if (reference_order_number.Length == 14)
                    reference_order_number = reference_order_number.Substring(0, reference_order_number.Length - 2);

                // The order reference is concatenated into the path unescaped, giving
                // {LiverpoolHost}/api/orders/{reference}/tracking.
                var clientlp = new RestClient(ConfigurationManager.AppSettings["LiverpoolHost"] + "/api/orders/" + reference_order_number + "/tracking");
                var requestlp = new RestRequest(Method.PUT);
                requestlp.AddHeader("Authorization", "YOUR_LIVERPOOL_API_KEY");

                requestlp.AddJsonBody(lstrackingCreate);

                // The response status is never checked, so true below means only that Execute
                // returned and the log insert succeeded, not that the remote side accepted the
                // tracking number.
                var response = clientlp.Execute(requestlp);

                // The logged purchase_order_id is the reference after trimming, and it matches the
                // one used in the URL.
                _conexion.EjecutaConsulta("INSERT INTO pcg_request (request_str, response_str, purchase_order_id, sale_order_id, date_created, source) VALUES (@request_str, @response_str, @purchase_order_id, @sale_order_id, @date_created, @source)",
                    new MySqlParameter[] {
                    new MySqlParameter("@request_str", JsonConvert.SerializeObject(lstrackingCreate)),
                    new MySqlParameter("@response_str", response.Content),
                    new MySqlParameter("@purchase_order_id", reference_order_number),
                    new MySqlParameter("@sale_order_id", sale_order_id),
                    new MySqlParameter("@date_created", DateTime.Now),
                    new MySqlParameter("@source", "LiverPool") }, CommandType.Text);

                return true;
            }
            catch (Exception ex)
            {
                // Any exception from building the request, executing it or the first insert is
                // logged here with its message in place of a response. If this insert also throws,
                // the exception leaves the method.
                _conexion.EjecutaConsulta("INSERT INTO pcg_request (request_str, response_str, purchase_order_id, sale_order_id, date_created, source) VALUES (@request_str, @response_str, @purchase_order_id, @sale_order_id, @date_created, @source)",
                    new MySqlParameter[] {
                    new MySqlParameter("@request_str", JsonConvert.SerializeObject(lstrackingCreate)),
                    new MySqlParameter("@response_str", ex.Message),
                    new MySqlParameter("@purchase_order_id", reference_order_number),
                    new MySqlParameter("@sale_order_id", sale_order_id),
                    new MySqlParameter("@date_created", DateTime.Now),
                    new MySqlParameter("@source", "LiverPool") }, CommandType.Text);
                return false;
            }
        }

        /// <summary>
        /// Same flow as ConfirmShippingTrackingNumberLP against the CoppelHost setting, except that
        /// the carrier fields are fixed literals and only tracking_number comes from the caller.
        /// </summary>
        public bool ConfirmShippingTrackingNumberCoppel(string reference_order_number, string tracking_number, string sale_order_id)
        {
            clsConexion _conexion = new clsConexion();
            var lstrackingCreate = new
            {
                carrier_code = "fedex",
                carrier_name = "FEDEX",
                carrier_url = "https://www.fedex.com/es-mx/home.html",
                tracking_number = tracking_number
            };
            try
            {
                // Same 14-to-12 character trim as the other order calls, so both marketplaces
                // receive the same shortened reference.
                if (reference_order_number.Length == 14)
                    reference_order_number = reference_order_number.Substring(0, reference_order_number.Length - 2);

                var clientCoppel = new RestClient(ConfigurationManager.AppSettings["CoppelHost"] + "/api/orders/" + reference_order_number + "/tracking");
                var requestCoppel = new RestRequest(Method.PUT);
                requestCoppel.AddHeader("Authorization", "YOUR_COPPEL_API_KEY");

                requestCoppel.AddJsonBody(lstrackingCreate);

                var response = clientCoppel.Execute(requestCoppel);

                _conexion.EjecutaConsulta("INSERT INTO pcg_request (request_str, response_str, purchase_order_id, sale_order_id, date_created, source) VALUES (@request_str, @response_str, @purchase_order_id, @sale_order_id, @date_created, @source)",
                    new MySqlParameter[] {
                    new MySqlParameter("@request_str", JsonConvert.SerializeObject(lstrackingCreate)),
                    new MySqlParameter("@response_str", response.Content),
                    new MySqlParameter("@purchase_order_id", reference_order_number),
                    new MySqlParameter("@sale_order_id", sale_order_id),
                    new MySqlParameter("@date_created", DateTime.Now),
                    new MySqlParameter("@source", "Coppel") }, CommandType.Text);

                // As above, true is returned without looking at the HTTP status carried by
                // response.
                return true;
            }
            catch (Exception ex)
            {
                _conexion.EjecutaConsulta("INSERT INTO pcg_request (request_str, response_str, purchase_order_id, sale_order_id, date_created, source) VALUES (@request_str, @response_str, @purchase_order_id, @sale_order_id, @date_created, @source)",
                    new MySqlParameter[] {
                    new MySqlParameter("@request_str", JsonConvert.SerializeObject(lstrackingCreate)),
                    new MySqlParameter("@response_str", ex.Message),
                    new MySqlParameter("@purchase_order_id", reference_order_number),
                    new MySqlParameter("@sale_order_id", sale_order_id),
                    new MySqlParameter("@date_created", DateTime.Now),
                    new MySqlParameter("@source", "Coppel") }, CommandType.Text);
                return false;
            }
        }

        /// <summary>
        /// Marks a CoppelHost order as shipped with a body-less PUT to /ship and logs the URL as
        /// the request text.
        /// </summary>
        public bool ConfirmShippingCoppel(string reference_order_number, string sale_order_id)
        {
            clsConexion _conexion = new clsConexion();
            // url is declared before the try so the catch can log whatever was built; it is still
            // empty if the failure came before the URL was assembled.
            string url = string.Empty;
            try
            {
                if (reference_order_number.Length == 14)
                    reference_order_number = reference_order_number.Substring(0, reference_order_number.Length - 2);

                url = ConfigurationManager.AppSettings["CoppelHost"] + "/api/orders/" + reference_order_number + "/ship";
                var client = new RestClient(url);
                var request = new RestRequest(Method.PUT);
                request.AddHeader("Authorization", "YOUR_COPPEL_API_KEY");

                var response = client.Execute(request);

                // With no request body, the full URL is stored in request_str as the record of
                // what was sent.
                _conexion.EjecutaConsulta("INSERT INTO pcg_request (request_str, response_str, purchase_order_id, sale_order_id, date_created, source) VALUES (@request_str, @response_str, @purchase_order_id, @sale_order_id, @date_created, @source)",
                    new MySqlParameter[] {
                    new MySqlParameter("@request_str", url),
                    new MySqlParameter("@response_str", response.Content),
                    new MySqlParameter("@purchase_order_id", reference_order_number),
                    new MySqlParameter("@sale_order_id", sale_order_id),
                    new MySqlParameter("@date_created", DateTime.Now),
                    new MySqlParameter("@source", "Coppel") }, CommandType.Text);

                return true;
            }
            catch (Exception ex)
            {
                // Failure path: logs the exception message and returns false. An exception from
                // this insert itself propagates to the caller.
                _conexion.EjecutaConsulta("INSERT INTO pcg_request (request_str, response_str, purchase_order_id, sale_order_id, date_created, source) VALUES (@request_str, @response_str, @purchase_order_id, @sale_order_id, @date_created, @source)",
                    new MySqlParameter[] {
                    new MySqlParameter("@request_str", url),
                    new MySqlParameter("@response_str", ex.Message),
                    new MySqlParameter("@purchase_order_id", reference_order_number),
                    new MySqlParameter("@sale_order_id", sale_order_id),
                    new MySqlParameter("@date_created", DateTime.Now),
                    new MySqlParameter("@source", "Coppel") }, CommandType.Text);
                return false;
            }
        }

        /// <summary>
        /// Same body-less /ship confirmation as ConfirmShippingCoppel, but against LiverpoolHost
        /// and logged with source "LiverPool".
        /// </summary>
        public bool ConfirmShippingLP(string reference_order_number, string sale_order_id)
        {
            clsConexion _conexion = new clsConexion();
            string url = string.Empty;
            try
            {
                if (reference_order_number.Length == 14)
                    reference_order_number = reference_order_number.Substring(0, reference_order_number.Length - 2);
                url = ConfigurationManager.AppSettings["LiverpoolHost"] + "/api/orders/" + reference_order_number + "/ship";
                var clientlp = new RestClient(url);
                var requestlp = new RestRequest(Method.PUT);
                requestlp.AddHeader("Authorization", "YOUR_LIVERPOOL_API_KEY");


                var response = clientlp.Execute(requestlp);

                _conexion.EjecutaConsulta("INSERT INTO pcg_request (request_str, response_str, purchase_order_id, sale_order_id, date_created, source) VALUES (@request_str, @response_str, @purchase_order_id, @sale_order_id, @date_created, @source)",
                    new MySqlParameter[] {
                    new MySqlParameter("@request_str", url),
                    new MySqlParameter("@response_str", response.Content),
                    new MySqlParameter("@purchase_order_id", reference_order_number),
                    new MySqlParameter("@sale_order_id", sale_order_id),
                    new MySqlParameter("@date_created", DateTime.Now),
                    new MySqlParameter("@source", "LiverPool") }, CommandType.Text);

                return true;
            }
            catch (Exception ex)
            {
                _conexion.EjecutaConsulta("INSERT INTO pcg_request (request_str, response_str, purchase_order_id, sale_order_id, date_created, source) VALUES (@request_str, @response_str, @purchase_order_id, @sale_order_id, @date_created, @source)",
                    new MySqlParameter[] {
                    new MySqlParameter("@request_str", url),
                    new MySqlParameter("@response_str", ex.Message),
                    new MySqlParameter("@purchase_order_id", reference_order_number),
                    new MySqlParameter("@sale_order_id", sale_order_id),
                    new MySqlParameter("@date_created", DateTime.Now),
                    new MySqlParameter("@source", "LiverPool") }, CommandType.Text);
                return false;
            }
        }

        /// <summary>
        /// Re-lays a base64 label PDF onto 10 x 20 cm pages, rotating each page by 90 degrees, and
        /// adds a pickup page when the order's comments call for it. The result is written to the
        /// per-order file and returned as base64.
        /// </summary>
        public string ManipulatePdf(string origenBase64, string sale_order_id)
        {
            clsConexion _conexion = new clsConexion();
            // The order header is loaded first because its comments and reference_order_number
            // decide and fill the optional extra page.
            DataTable dtOrderSale = _conexion.TraeDataTable("SELECT * FROM sale_order_header WHERE sale_order_id=@sale_order_id", new MySqlParameter[] { new MySqlParameter("@sale_order_id", sale_order_id) }, CommandType.Text);
            // If the sale_order_id has no row, Rows[0] throws; this method has no catch, so the
            // caller receives the exception.
            DataRow drOrderSale = dtOrderSale.Rows[0];

            // The output path is the same file the GetLabel methods write, so the downloaded label
            // there is replaced.
            string origen = "C:\\MerchantExportCBT\\guias\\" + sale_order_id + ".pdf";

            //Read bytes from imported PDF or file data,
            PdfReader reader = new PdfReader(new MemoryStream(Convert.FromBase64String(origenBase64)));
            // Only page 1 is measured; its size feeds the two scale values computed below.
            Rectangle sizePage = reader.GetPageSize(1);

            float heightOld = sizePage.Height;
            float widthOld = sizePage.Width;
            // CmAUnits(10) by CmAUnits(20) gives about 283.5 x 566.9 pt for every output page.
            Rectangle pageSize = new Rectangle(CmAUnits(10), CmAUnits(20));

            //contar de hoja la altura(heightOld) de origen hasta donde lleva la parte final de la etiqueta, con esa distancia por escala se calcula el ancho de la etiqueta
            float heightScale = pageSize.Height / heightOld;
            float widthScale = pageSize.Width / widthOld;

            // Zero margins let the absolute positions below place the imported page relative to
            // the page corner.
            Document document = new Document(pageSize, 0, 0, 0, 0);
            PdfWriter writer = PdfWriter.GetInstance(document, new FileStream(origen, FileMode.Create));

            // Allow that we don't have consecutive pages in our imported PDF or file to avoid error, like in imported file without 4th page
            writer.StrictImageSequence = true;
            // The document must be open before NewPage or Add are called.
            document.Open();
            int n = reader.NumberOfPages;

            // With more than one source page, pages 1 to n-1 are copied, so a 3-page input
            // produces 2 label pages and its last page is not carried over. A single-page input
            // copies that one page.
            if (n > 1)
            {
                for (int i = 1; i <= n - 1; i++)
                {
                    document.NewPage();
                    PdfImportedPage page = writer.GetImportedPage(reader, i);

                    // Each imported page becomes an image rotated 90 degrees, scaled to 90 percent
                    // and shifted 30 pt left and 20 pt down. Anything outside the 10 x 20 cm page
                    // is cut off.
                    Image image = Image.GetInstance(page);
                    image.RotationDegrees = 90;
                    image.ScalePercent(90f);
                    image.SetAbsolutePosition(-30, -20);
                    document.Add(image);
                }
            }
            else
            {
                for (int i = 1; i <= n; i++)
                {
                    document.NewPage(); //Always important step
                    PdfImportedPage page = writer.GetImportedPage(reader, i); //You can access/create/copy pages from source, without limit

                    Image image = Image.GetInstance(page);
                    image.RotationDegrees = 90;
                    image.ScalePercent(90f);
                    image.SetAbsolutePosition(-30, -20);
                    document.Add(image);
                }
            }
            // A case-insensitive match on this phrase anywhere in comments adds one final page
            // holding the marketplace logo and the order number.
            if (drOrderSale["comments"].ToString().IndexOf("Click & Collect in Liverpool Store", StringComparison.CurrentCultureIgnoreCase) >= 0)
            {
                document.NewPage();
                MemoryStream memoryStream = new MemoryStream();
                // The logo resource is encoded to PNG in memory so iTextSharp can load it as an
                // image.
                MerchantBLLWPF.Properties.Resources.MarketPlace_LiverPool.Save(memoryStream, ImageFormat.Png);
                iTextSharp.text.Image imgPng = iTextSharp.text.Image.GetInstance(memoryStream.GetBuffer());

                // ScaleToFit keeps the aspect ratio while fitting within the full page size.
                imgPng.ScaleToFit(CmAUnits(10), CmAUnits(20));

                imgPng.Alignment = Element.ALIGN_LEFT;
                document.Add(imgPng);

                iTextSharp.text.Font fontNormal = FontFactory.GetFont(FontFactory.HELVETICA, 16);
                iTextSharp.text.Font fontBold = FontFactory.GetFont(FontFactory.HELVETICA_BOLD, 16);


                // The order number comes from the header row as stored, not from the 14-to-12
                // character trim the API calls apply.
                Phrase oracionP1 = new Phrase
                {
                    new Chunk("   Número de pedido:", fontNormal),
                    new Chunk(drOrderSale["reference_order_number"].ToString(), fontBold),
                };

                iTextSharp.text.Paragraph Oracion_p1 = new iTextSharp.text.Paragraph(oracionP1)
                {
                    Alignment = Element.ALIGN_LEFT,
                    SpacingAfter = 50,
                    SpacingBefore = 50
                };
                document.Add(Oracion_p1);
            }
            // Closing the document completes the PDF and closes the FileStream, which must happen
            // before the file is read back below.
            document.Close();

            return Convert.ToBase64String(File.ReadAllBytes(origen));
        }
        //** Convert a cm value to native document unit of measure (pt) 
        //*  
        //* @param cm The value to convert 
        //* @return The value in documment unit of measure 
        private float CmAUnits(float cm)
        {
            // Converts centimetres to points at 72 pt per inch: 10 cm becomes 10 / 2.54 * 72,
            // about 283.46 pt.
            return cm / 2.54f * 72f;
        }

        /// <summary>
        /// Fills bytes from stream, reading repeatedly because a single Read may return fewer bytes
        /// than asked for. It stops once the array is full or Read returns 0, leaving any unfilled
        /// tail as zeros.
        /// </summary>
        private static void LeerCompleto(Stream stream, byte[] bytes)
        {
            int leido = 0;
            int n;
            // Each pass asks only for the remaining space, bytes.Length - leido, so data already
            // read is never overwritten.
            while (leido < bytes.Length && (n = stream.Read(bytes, leido, bytes.Length - leido)) > 0)
                leido += n;
        }

        /// <summary>
        /// Downloads the label archive for an order and returns its PDF as base64. When
        /// carrier_name is the DHL literal, the first PDF entry is returned as is; otherwise all
        /// PDF entries are passed to CreateMergedPDF. Any failure returns "0".
        /// </summary>
        public string GetLabel(string reference_order_number, string sale_order_id, string carrier_name)
        {
            try
            {
                clsPDF _pdf = new clsPDF();

                List<string> lstLabels = new List<string>();

                if (reference_order_number.Length == 14)
                    reference_order_number = reference_order_number.Substring(0, reference_order_number.Length - 2);

                // document_codes=Guia limits the download to one document type, and the response
                // body is expected to be a zip archive.
                var client = new RestClient(ConfigurationManager.AppSettings["LiverpoolHost"] + "/api/orders/documents/download?order_ids=" + reference_order_number + "&document_codes=Guia");
                var request = new RestRequest(Method.GET);
                request.AddHeader("Authorization", "YOUR_LIVERPOOL_API_KEY");
                IRestResponse response = client.Execute(request);

                // A missing or non-zip body throws here, and the catch turns that into "0".
                ZipArchive zip = new ZipArchive(new MemoryStream(response.RawBytes));
                // "0" is the result when no matching entry is found, and it is the same value the
                // catch returns.
                string base64 = "0";
                // The match is case-insensitive, so "dhl" and "Dhl" also take this branch.
                if (string.Compare(carrier_name, "DHL", StringComparison.CurrentCultureIgnoreCase) == 0)
                {
                    foreach (ZipArchiveEntry entry in zip.Entries)
                    {
                        // Entries are selected only by a .pdf name ending; the content itself is
                        // not checked in this method.
                        if (entry.FullName.EndsWith(".pdf", StringComparison.OrdinalIgnoreCase))
                        {
                            Stream stream = entry.Open();
                            // ZipArchiveEntry.Length is the uncompressed size, so the buffer holds
                            // the whole decompressed entry.
                            byte[] bytes = new byte[entry.Length];
                            // The buffer sized from entry.Length is filled by repeated reads
                            // until it is full or the entry ends.
                            LeerCompleto(stream, bytes);
                            base64 = Convert.ToBase64String(bytes);
                            // The raw label is also saved to the per-order path, and break stops
                            // at the first PDF entry.
                            File.WriteAllBytes(@"C:\MerchantExportCBT\guias\" + sale_order_id + ".pdf", (bytes));
                            break;
                        }
                    }
                }
                else
                {
                    // Every PDF-named entry is collected in archive order, so an order with
                    // several packages yields several labels.
                    foreach (ZipArchiveEntry entry in zip.Entries)
                    {
                        if (entry.FullName.EndsWith(".pdf", StringComparison.OrdinalIgnoreCase))
                        {
                            Stream stream = entry.Open();
                            byte[] bytes = new byte[entry.Length];
                            LeerCompleto(stream, bytes);
                            base64 = Convert.ToBase64String(bytes);
                            lstLabels.Add(base64);
                        }
                    }
                    // The collected base64 labels go to clsPDF with the per-order path and a
                    // "Fedex" argument, and the file at that path is then read back as the result.
                    _pdf.CreateMergedPDF(@"C:\MerchantExportCBT\guias\" + sale_order_id + ".pdf", lstLabels.ToArray(), "Fedex");
                    base64 = Convert.ToBase64String(File.ReadAllBytes(@"C:\MerchantExportCBT\guias\" + sale_order_id + ".pdf"));
                }
                zip.Dispose();

                return base64;
            }
            catch (Exception ex)
            {
                // Any exception, from HTTP, zip, file or merge, becomes "0", which is also the
                // value returned when nothing matched.
                return "0";
            }
        }

        /// <summary>
        /// Like GetLabel, but it reports through IsPDF whether the saved entry is a real PDF. For
        /// non-PDF content it returns the entries' base64 text instead of a merged file. Failures
        /// return "0".
        /// </summary>
        public string GetLabelZPL(string reference_order_number, string sale_order_id, string carrier_name, ref bool IsPDF)
        {
            try
            {
                clsPDF _clsPDF = new clsPDF();
                List<string> lstLabels = new List<string>();
                List<string> lstzpllabels = new List<string>();
                if (reference_order_number.Length == 14)
                    reference_order_number = reference_order_number.Substring(0, reference_order_number.Length - 2);

                var client = new RestClient(ConfigurationManager.AppSettings["LiverpoolHost"] + "/api/orders/documents/download?order_ids=" + reference_order_number + "&document_codes=Guia");
                var request = new RestRequest(Method.GET);
                request.AddHeader("Authorization", "YOUR_LIVERPOOL_API_KEY");
                IRestResponse response = client.Execute(request);

                ZipArchive zip = new ZipArchive(new MemoryStream(response.RawBytes));
                string base64 = "0";
                // In this branch only the first PDF-named entry is used, as in GetLabel.
                if (string.Compare(carrier_name, "DHL", StringComparison.CurrentCultureIgnoreCase) == 0)
                {
                    foreach (ZipArchiveEntry entry in zip.Entries)
                    {
                        if (entry.FullName.EndsWith(".pdf", StringComparison.OrdinalIgnoreCase))
                        {
                            Stream stream = entry.Open();
                            byte[] bytes = new byte[entry.Length];
                            LeerCompleto(stream, bytes);
                            base64 = Convert.ToBase64String(bytes);
                            lstLabels.Add(base64);

                            File.WriteAllBytes(@"C:\MerchantExportCBT\guias\" + sale_order_id + ".pdf", (bytes));
                            // The entry is written to disk first because ValidaPDF takes a file
                            // path.
                            IsPDF = _clsPDF.ValidaPDF(@"C:\MerchantExportCBT\guias\" + sale_order_id + ".pdf");
                            // A valid PDF goes through CreateMergedPDF and the file is read back.
                            // Otherwise the raw entry's base64 is returned at once, before the
                            // break and the Dispose below.
                            if (IsPDF)
                            {
                                _clsPDF.CreateMergedPDF(@"C:\MerchantExportCBT\guias\" + sale_order_id + ".pdf", lstLabels.ToArray(), "Fedex");
                                base64 = Convert.ToBase64String(File.ReadAllBytes(@"C:\MerchantExportCBT\guias\" + sale_order_id + ".pdf"));
                            }
                            else
                                return base64;
                            break;
                        }
                    }
                }
                else
                {
                    // Each PDF-named entry is written to the same path in turn, so IsPDF ends up
                    // describing only the last one. If no entry matches, IsPDF keeps the value the
                    // caller passed in.
                    foreach (ZipArchiveEntry entry in zip.Entries)
                    {
                        if (entry.FullName.EndsWith(".pdf", StringComparison.OrdinalIgnoreCase))
                        {
                            Stream stream = entry.Open();
                            byte[] bytes = new byte[entry.Length];
                            LeerCompleto(stream, bytes);
                            base64 = Convert.ToBase64String(bytes);
                            lstLabels.Add(base64);

                            File.WriteAllBytes(@"C:\MerchantExportCBT\guias\" + sale_order_id + ".pdf", (bytes));
                            IsPDF = _clsPDF.ValidaPDF(@"C:\MerchantExportCBT\guias\" + sale_order_id + ".pdf");
                        }

                    }
                    // A true IsPDF merges every collected label into the per-order file and
                    // returns that file as base64.
                    if (IsPDF)
                    {
                        _clsPDF.CreateMergedPDF(@"C:\MerchantExportCBT\guias\" + sale_order_id + ".pdf", lstLabels.ToArray(), "Fedex");
                        base64 = Convert.ToBase64String(File.ReadAllBytes(@"C:\MerchantExportCBT\guias\" + sale_order_id + ".pdf"));
                    }
                    else
                    {
                        // For non-PDF content, each entry's base64 is joined with a trailing pipe,
                        // so entries A and B give "A|B|". With no entries the result stays "0".
                        if (lstLabels.Count > 0)
                        {
                            base64 = "";

                            foreach (string str in lstLabels)
                            {
                                base64 += str + "|";
                            }
                            return base64;
                        }
                    }
                }
                zip.Dispose();

                return base64;
            }
            catch (Exception ex)
            {
                return "0";
            }
        }

        /// <summary>
        /// Same flow as ManipulatePdf, including the pickup page and the n-1 page rule, but it
        /// keeps the pages unrotated at full size and shifted 80 pt left.
        /// </summary>
        public string ManipulatePdfDHL(string origenBase64, string sale_order_id)
        {
            clsConexion _conexion = new clsConexion();
            DataTable dtOrderSale = _conexion.TraeDataTable("SELECT * FROM sale_order_header WHERE sale_order_id=@sale_order_id", new MySqlParameter[] { new MySqlParameter("@sale_order_id", sale_order_id) }, CommandType.Text);
            DataRow drOrderSale = dtOrderSale.Rows[0];
            string origen = "C:\\MerchantExportCBT\\guias\\" + sale_order_id + ".pdf";

            //Read bytes from imported PDF or file data,
            PdfReader reader = new PdfReader(new MemoryStream(Convert.FromBase64String(origenBase64)));
            Rectangle sizePage = reader.GetPageSize(1);

            float heightOld = sizePage.Height;
            float widthOld = sizePage.Width;
            Rectangle pageSize = new Rectangle(CmAUnits(10), CmAUnits(20));

            //contar de hoja la altura(heightOld) de origen hasta donde lleva la parte final de la etiqueta, con esa distancia por escala se calcula el ancho de la etiqueta
            float heightScale = pageSize.Height / heightOld;
            float widthScale = pageSize.Width / widthOld;

            Document document = new Document(pageSize, 0, 0, 0, 0);
            PdfWriter writer = PdfWriter.GetInstance(document, new FileStream(origen, FileMode.Create));

            // Allow that we don't have consecutive pages in our imported PDF or file to avoid error, like in imported file without 4th page
            writer.StrictImageSequence = true;
            document.Open();
            int n = reader.NumberOfPages;

            // For n > 1, pages 1 to n-1 are copied; for a single page, that page is copied.
            if (n > 1)
            {
                for (int i = 1; i <= n - 1; i++)
                {
                    document.NewPage(); //Always important step

                    PdfImportedPage page = writer.GetImportedPage(reader, i); //You can access/create/copy pages from source, without limit

                    Image image = Image.GetInstance(page);
                    // At 100 percent and x = -80, the leftmost 80 pt of each source page falls
                    // outside the output page.
                    image.ScalePercent(100f);
                    image.SetAbsolutePosition(-80, 0);
                    document.Add(image);
                }
            }
            else
            {
                for (int i = 1; i <= n; i++)
                {
                    document.NewPage(); //Always important step

                    PdfImportedPage page = writer.GetImportedPage(reader, i); //You can access/create/copy pages from source, without limit

                    Image image = Image.GetInstance(page);
                    image.ScalePercent(100f);
                    image.SetAbsolutePosition(-80, 0);
                    document.Add(image);
                }
            }
            if (drOrderSale["comments"].ToString().IndexOf("Click & Collect in Liverpool Store", StringComparison.CurrentCultureIgnoreCase) >= 0)
            {
                document.NewPage();
                MemoryStream memoryStream = new MemoryStream();
                MerchantBLLWPF.Properties.Resources.MarketPlace_LiverPool.Save(memoryStream, ImageFormat.Png);
                iTextSharp.text.Image imgPng = iTextSharp.text.Image.GetInstance(memoryStream.GetBuffer());

                imgPng.ScaleToFit(CmAUnits(10), CmAUnits(20));

                imgPng.Alignment = Element.ALIGN_LEFT;
                document.Add(imgPng);

                iTextSharp.text.Font fontNormal = FontFactory.GetFont(FontFactory.HELVETICA, 16);
                iTextSharp.text.Font fontBold = FontFactory.GetFont(FontFactory.HELVETICA_BOLD, 16);


                Phrase oracionP1 = new Phrase
                {
                    new Chunk("   Número de pedido:", fontNormal),
                    new Chunk(drOrderSale["reference_order_number"].ToString(), fontBold),
                };

                iTextSharp.text.Paragraph Oracion_p1 = new iTextSharp.text.Paragraph(oracionP1)
                {
                    Alignment = Element.ALIGN_LEFT,
                    SpacingAfter = 50,
                    SpacingBefore = 50
                };
                document.Add(Oracion_p1);
            }
            document.Close();

            return Convert.ToBase64String(File.ReadAllBytes(origen));
        }

        /// <summary>
        /// Downloads an order's documents from CoppelHost, saves the first PDF entry to the
        /// per-order path and returns it as base64, or "0" when none is found or any step fails.
        /// </summary>
        public string GetLabelCoppel(string reference_order_number, string sale_order_id)
        {
            try
            {
                if (reference_order_number.Length == 14)
                    reference_order_number = reference_order_number.Substring(0, reference_order_number.Length - 2);

                // Unlike the other download calls there is no document_codes filter, so the
                // archive can hold several document types and only the first PDF-named entry is
                // kept.
                var client = new RestClient(ConfigurationManager.AppSettings["CoppelHost"] + "/api/orders/documents/download?order_ids=" + reference_order_number);
                var request = new RestRequest(Method.GET);
                request.AddHeader("Authorization", "YOUR_COPPEL_API_KEY");
                IRestResponse response = client.Execute(request);

                ZipArchive zip = new ZipArchive(new MemoryStream(response.RawBytes));
                string base64 = "0";
                // Entries are visited in archive order and the loop breaks at the first .pdf, so
                // later PDFs are ignored.
                foreach (ZipArchiveEntry entry in zip.Entries)
                {
                    if (entry.FullName.EndsWith(".pdf", StringComparison.OrdinalIgnoreCase))
                    {
                        Stream stream = entry.Open();
                        byte[] bytes = new byte[entry.Length];
                        LeerCompleto(stream, bytes);
                        base64 = Convert.ToBase64String(bytes);

                        File.WriteAllBytes(@"C:\MerchantExportCBT\guias\" + sale_order_id + ".pdf", (bytes));
                        break;
                    }
                }
                zip.Dispose();

                return base64;
            }
            catch (Exception ex)
            {
                return "0";
            }
        }

        /// <summary>
        /// Builds the label in two passes: each page is first re-laid at 96 percent into memory,
        /// then two logo images are stamped onto every page of that result, which is written to the
        /// per-order file.
        /// </summary>
        public string ManipulatePdfFedex(string origenBase64, string sale_order_id)
        {
            string origen = "C:\\MerchantExportCBT\\guias\\" + sale_order_id + ".pdf";

            //Read bytes from imported PDF or file data,
            PdfReader reader = new PdfReader(new MemoryStream(Convert.FromBase64String(origenBase64)));
            // Unlike the other layouts, the source page size is not read here; every page gets the
            // same scale and offset.
            Rectangle pageSize = new Rectangle(CmAUnits(10), CmAUnits(20));
            Document document = new Document(pageSize, 0, 0, 0, 0);
            MemoryStream memoryStream = new MemoryStream();
            // The first pass writes to memory because its output is read back by a second
            // PdfReader instead of going straight to disk.
            PdfWriter writer = PdfWriter.GetInstance(document, memoryStream);

            // Allow that we don't have consecutive pages in our imported PDF or file to avoid error, like in imported file without 4th page
            writer.StrictImageSequence = true;
            document.Open();

            int n = reader.NumberOfPages;
            // All n pages are copied here; there is no n-1 rule in this method.
            for (int i = 1; i <= n; i++)
            {
                document.NewPage(); //Always important step

                PdfImportedPage page = writer.GetImportedPage(reader, i); //You can access/create/copy pages from source, without limit

                Image image = Image.GetInstance(page);
                // At 96 percent, shifted 240 pt left and 300 pt down, only part of each source
                // page stays inside the 10 x 20 cm page.
                image.ScalePercent(96f);
                image.SetAbsolutePosition(-240, -300);
                document.Add(image);

            }
            // Closing the document finishes the in-memory PDF before its bytes are taken.
            document.Close();
            // GetBuffer returns the stream's backing array without copying it.
            byte[] bytes = memoryStream.GetBuffer();

            // PdfStamper writes its output to the per-order file, while the source is the
            // in-memory first-pass result.
            PdfReader reader2 = new PdfReader(bytes);
            PdfStamper stamper = new PdfStamper(reader2, new FileStream(origen, FileMode.Create));
            BaseFont font = BaseFont.CreateFont(BaseFont.HELVETICA, BaseFont.CP1252, false);
            // GetOverContent draws above the existing page content, so the logos are painted on
            // top of the label.
            for (int i = 1; i <= reader2.NumberOfPages; i++)
            {
                //We create overlay rather than stamp for that the stamp may be stripped by stamp.
                PdfContentByte cb = stamper.GetOverContent(i);
                //Get the size of the current pdf page. 
                Rectangle size = reader2.GetPageSize(i);
                float width = size.Width;
                float height = size.Height;
                iTextSharp.text.Image logo_merchant = iTextSharp.text.Image.GetInstance(MerchantBLLWPF.Properties.Resources.Fedex, System.Drawing.Imaging.ImageFormat.Png);
                // Both images are placed at fixed points from the lower-left corner, (50, 500) and
                // then (50, 50), whatever the page content is.
                logo_merchant.SetAbsolutePosition(50, 500);
                cb.AddImage(logo_merchant, false);

                logo_merchant = iTextSharp.text.Image.GetInstance(MerchantBLLWPF.Properties.Resources.Liverpool_250, System.Drawing.Imaging.ImageFormat.Png);
                logo_merchant.SetAbsolutePosition(50, 50);
                cb.AddImage(logo_merchant, false);

            }
            // Closing the stamper writes and closes the output file, which must happen before it
            // is read back.
            stamper.Close();
            reader2.Close();

            return Convert.ToBase64String(File.ReadAllBytes(origen));
        }

        /// <summary>
        /// Re-lays a base64 label onto 10 x 20 cm pages, choosing one of two layouts from the width
        /// of page 1, and writes the result to the per-order file.
        /// </summary>
        public string ManipulatePdfFedexCoppel(string origenBase64, string sale_order_id)
        {
            string origen = "C:\\MerchantExportCBT\\guias\\" + sale_order_id + ".pdf";

            //Read bytes from imported PDF or file data,
            PdfReader reader = new PdfReader(new MemoryStream(Convert.FromBase64String(origenBase64)));
            Rectangle sizePage = reader.GetPageSize(1);

            float heightOld = sizePage.Height;
            float widthOld = sizePage.Width;
            // The threshold is CmAUnits(11), about 311.8 pt. A 612 pt wide page counts as voucher
            // and a 288 pt wide label does not.
            bool voucher = widthOld > CmAUnits(11) ? true : false;

            Rectangle pageSize = new Rectangle(CmAUnits(10), CmAUnits(20));

            //contar de hoja la altura(heightOld) de origen hasta donde lleva la parte final de la etiqueta, con esa distancia por escala se calcula el ancho de la etiqueta
            float heightScale = pageSize.Height / heightOld;
            float widthScale = pageSize.Width / widthOld;

            Document document = new Document(pageSize, 0, 0, 0, 0);
            PdfWriter writer = PdfWriter.GetInstance(document, new FileStream(origen, FileMode.Create));

            // Allow that we don't have consecutive pages in our imported PDF or file to avoid error, like in imported file without 4th page
            writer.StrictImageSequence = true;
            document.Open();

            int n = reader.NumberOfPages;
            // The layout chosen from page 1 is applied to every page, including pages of a
            // different size.
            for (int i = 1; i <= n; i++)
            {
                document.NewPage(); //Always important step

                PdfImportedPage page = writer.GetImportedPage(reader, i); //You can access/create/copy pages from source, without limit

                Image image = Image.GetInstance(page);
                // Voucher pages are shrunk to 70 percent and moved 70 pt left and 50 pt down;
                // narrower labels are scaled to 95 percent and set 10 pt in from the lower-left
                // corner.
                if (voucher)
                {
                    image.ScalePercent(70f);
                    image.SetAbsolutePosition(-70, -50);
                }
                else
                {
                    image.ScalePercent(95f);
                    image.SetAbsolutePosition(10, 10);
                }
                document.Add(image);
            }

            // Closing the document completes the file and releases its stream before it is read
            // back as base64.
            document.Close();
            return Convert.ToBase64String(File.ReadAllBytes(origen));
        }
    }

}

/*
 * Stamps order details onto shipping-label PDFs and ZPL labels, splits and merges label PDFs, and
 * records barcodes read from label pages in the database. Label content arrives as Base64 and
 * passes through one fixed working folder on disk. The stamping and splitting methods write
 * decoded bytes there under the sale order id, edit or read that file, and hand back text or
 * Base64. LeeCodigoBarrasDePDF calls CreateSplitPDF to get one file per page, rasterizes the pages
 * with Magick.NET and decodes barcodes with ZXing. It then passes each accepted code to the
 * private helpers, which insert shipping-label and tracking rows. Calls that share a sale order id
 * read and write the same file names.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing.Imaging;
using System.IO;
using System.Linq;
using ImageMagick;
using iTextSharp;
using iTextSharp.text;
using iTextSharp.text.pdf;
using MySqlConnector;
using ZXing;

namespace MerchantBLLWPF.Modelos
{
    /// <summary>
    /// Holds no fields, so every method builds its own readers, writers and database objects and an
    /// instance carries nothing between calls.
    /// </summary>
    public class clsPDF
    {
        /// <summary>
        /// Decodes the Base64 PDF, stamps order text on every page at a position chosen by carrier
        /// name, and returns the stamped PDF as Base64. An exception inside the try returns the
        /// input unchanged. Decoding and the first write happen before the try, so invalid Base64
        /// or an unwritable folder throws to the caller instead of falling back.
        /// </summary>
        public string Base64Converter(string string_b64, string sale_order_id, string product_id, string seller_sku, int quantity, string carrier_name, int customer_id, string reference_order_number)
        {
            // Working folder shared with the other label methods, so one sale order id always maps
            // to the same file name here.
            var rootDir = @"C:\MerchantExportCBT\guias";
            
            // rootDir + "\" + filename (not Path.Combine) is the path the print reads, also where "\" is no separator (Mono).
            var filename = $"{sale_order_id}.pdf";

            if (!Directory.Exists(rootDir))
                Directory.CreateDirectory(rootDir);

            // The raw label is written first; the FileStream below reopens this same path with
            // FileMode.Create and replaces it with the stamped version.
            File.WriteAllBytes(rootDir + @"\" + filename, Convert.FromBase64String(string_b64));


            try
            {
                // The reader parses a second decode of the input rather than the file just
                // written, so the output stream can truncate that file while pages are still being
                // read.
                PdfReader reader = new PdfReader(Convert.FromBase64String(string_b64));
                // iTextSharp.LGPLv2.Core's Close leaves the output stream open (iTextSharp 5 closed it), which blocks the next writer of the label.
                FileStream salida = new FileStream(rootDir + @"\" + filename, FileMode.Create);
                PdfStamper stamper = new PdfStamper(reader, salida);

                // Helvetica is a standard PDF font, so it is referenced by name rather than
                // embedded; CP1252 limits which characters the stamped strings can show.
                BaseFont bf = BaseFont.CreateFont(BaseFont.HELVETICA, BaseFont.CP1252, BaseFont.NOT_EMBEDDED);

                // left and top are the baseline start of the first stamped line in PDF points,
                // measured from the page's lower-left corner.
                float left, top;
                // Page numbers in iTextSharp start at 1, so the loop runs from 1 to NumberOfPages
                // inclusive.
                for (int x = 1; x <= reader.NumberOfPages; x++)
                {
                    // Over-content is drawn after the page's own content, so the text sits on top
                    // of the label graphics instead of under them.
                    PdfContentByte cb = stamper.GetOverContent(x);

                    cb.BeginText();
                    cb.SetFontAndSize(bf, 8);

                    // Size is read for each page because the fallback position and one customer
                    // case depend on the page's width or height.
                    var size = reader.GetPageSize(x);
                    var width = size.Width;
                    var height = size.Height;

                    // Cases match exact, case-sensitive strings, so a name that differs only in
                    // case or spacing goes to default unless it is listed; a null name also goes
                    // to default.
                    switch (carrier_name)
                    {
                        case "PAQUETEXPRESS":
                            left = 200;
                            top = 570;
                            break;
                        case "CARSSA":
                            left = 500;
                            top = 90;
                            break;                        case "SENDEX":
                            left = 450;
                            top = 440;
                            break;                        case "99Min":
                            left = 340;
                            top = 100;
                            break;
                        case "FEDEX":
                        case "Fedex":
                            // Only this carrier branch varies by customer; customer 96 and
                            // unlisted customers share the same position.
                            switch (customer_id)
                            {
                                case 100:
                                    left = 300;
                                    top = 600;
                                    break;
                                case 102:
                                    left = 200;
                                    top = 100;
                                    break;
                                case 80:
                                case 103:
                                    left = 90;
                                    // Short pages put the text near the bottom, taller ones higher
                                    // up: height 396 gives top 90, height 792 gives top 490.
                                    top = height < 450 ? 90 : 490;
                                    break;
                                case 96:
                                    left = 240;
                                    top = 570;
                                    break;
                                default:
                                    left = 240;
                                    top = 570;
                                    break;
                            }
                            break;
                        case "Express":
                            left = 190;
                            top = 210;
                            break;
                        case "Agencias Mercado Libre":
                        case "DHL  a sucursal":
                        case "Paquetexpress normal a domicilio":
                        case "FedEx Express Saver":
                        case "FedEx a sucursal":
                        case "MEL Distribution":
                            left = 170;
                            top = 360;
                            break;
                        case "ESTAFETA":
                        case "Estafeta Estándar Domicilio":
                            left = 170;
                            top = 340;
                            break;
                        case "DHL":
                            left = 230;
                            top = 300;
                            break;
                        case "REDPACK":
                            left = 150;
                            top = 350;
                            break;
                        case "1":
                            left = 200;
                            top = 50;
                            break;
                        // An empty carrier name gets its own case, and it uses the same position
                        // as one of the named branches above.
                        case "":
                            left = 230;
                            top = 300;
                            break;
                        case "WM Logistics":
                            left = 50;
                            top = 30;
                            break;                        case "MEL Last Mile Delivery Cell":
                            left = 50;
                            top = 300;
                            break;                        default:
                            left = width > 800 ? width-470 : 170;
                            top = height > 450 ? 660 : 90;
                            break;
                    }

                    // Each later line adds 10 to top, and y grows upward in PDF space, so
                    // Reference prints above SO, SKU above Reference, and so on.
                    cb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, $"SO: {sale_order_id}", left, top, 0);
                    cb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, $"Reference: {reference_order_number}", left, top + 10, 0);
                    cb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, $"SKU: {product_id}", left, top + 20, 0);
                    cb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, seller_sku, left, top + 30, 0);
                    cb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, $"QTY: {quantity}", left, top + 40, 0); 
                    cb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, $"QTY: {quantity}", left, top + 40, 0); 
                    // The larger heading ignores carrier and customer: it always starts 10 points
                    // from the left edge and 14 below the top.
                    cb.SetFontAndSize(bf, 18);
                    cb.ShowTextAligned(PdfContentByte.ALIGN_LEFT, "VALDORA - CBT", 10, height-14, 0);
                    cb.EndText();
                }

                // The stamper must finish writing before the output stream is closed, and the file
                // is complete only after both, which the read-back below depends on.
                stamper.Close();
                salida.Close();
                reader.Close();

                string targetPDF = Convert.ToBase64String(File.ReadAllBytes(rootDir + @"\" + filename));

                // The pause comes after the result is already read and only delays the return.
                System.Threading.Thread.Sleep(250);

                return targetPDF;
            }
            catch (Exception)
            {
                // The fallback returns the caller's own Base64, so the return value alone does not
                // show whether stamping happened.
                return string_b64;
            }
        }

        /// <summary>
        /// Takes one Base64 ZPL label, or several joined by '|'. It decodes each label to the label
        /// file and rebuilds the text line by line, adding five order fields after the line holding
        /// the marker field. It returns plain ZPL text, not Base64, while a failure returns the
        /// original Base64. The single-label path also drops order lines inserted earlier, so
        /// repeated calls do not stack them.
        /// </summary>
        public string Base64ConverterZPL(string string_b64, string sale_order_id, string product_id, string seller_sku, int quantity, string carrier_name, int customer_id, string reference_order_number)
        {
            var count = 0;
            var rootDir = @"C:\MerchantExportCBT\guias";
            var filename = "";

            // A string with no '|' splits into one element and takes the single-label path.
            count = string_b64.Split('|').Length;
            if (count == 1)
            {
                filename = $"{sale_order_id}.zpl";
                if (!Directory.Exists(rootDir))
                    Directory.CreateDirectory(rootDir);

                // Decoding runs before the try, so invalid Base64 throws to the caller rather than
                // returning the input.
                File.WriteAllBytes(Path.Combine(rootDir, filename), Convert.FromBase64String(string_b64));
                try
                {
                    var txt = "";
                    // The decoded file is read back as text using StreamReader's default encoding
                    // detection, and empty lines are dropped from the output.
                    using (StreamReader r = new StreamReader(Path.Combine(rootDir, filename)))
                    {
                        while (r.Peek() >= 0)
                        {
                            var readTxt = r.ReadLine();
                            if (readTxt.Length > 0)
                            {
                                // The marker line keeps all its text and is followed by five
                                // fields at x 360 and y 882 to 962 in 20-dot steps: SO, REFERENCE,
                                // SKU, SELLER_SKU and QTY.
                                if (readTxt.Contains("^FO478,262^AdN,0,0^FWN^FH^FDBILL SENDER^FS"))
                                    txt += readTxt.Replace("^FO478,262^AdN,0,0^FWN^FH^FDBILL SENDER^FS", "^FO478,262^AdN,0,0^FWN^FH^FDBILL SENDER^FS" + "\n" + "^FO360,882^AdN,0,0^FWN^FH^FDSO:" + sale_order_id + "^FS" + "\n" + "^FO360,902^AdN,0,0^FWN^FH^FDREFERENCE:" + reference_order_number + "^FS" + "\n" + "^FO360,922^AdN,0,0^FWN^FH^FDSKU:" + product_id + "^FS" + "\n" + "^FO360,942^AdN,0,0^FWN^FH^FDSELLER_SKU:" + seller_sku + "^FS" + "\n" + "^FO360,962^AdN,0,0^FWN^FH^FDQTY:" + quantity.ToString() + "^FS") + "\n";
                                else if (readTxt.Contains("^FO360,882^AdN,0,0^FWN^FH^FDSO:") || readTxt.Contains("^FO360,902^AdN,0,0^FWN^FH^FDREFERENCE:") || readTxt.Contains("^FO360,922^AdN,0,0^FWN^FH^FDSKU:") || readTxt.Contains("^FO360,942^AdN,0,0^FWN^FH^FDSELLER_SKU:") || readTxt.Contains("^FO360,962^AdN,0,0^FWN^FH^FDQTY:"))
                                { }
                                else txt += readTxt + "\n";
                            }
                        }
                    }
                    System.Threading.Thread.Sleep(250);
                    // Every kept line ends with a newline.
                    return txt;
                }
                catch (Exception)
                {
                    return string_b64;
                }
            }
            else
            {
                // Every piece reuses the same file name, so each decode overwrites the previous
                // label before it is read.
                string[] string_b64Arr = string_b64.Split('|');
                string txtfinal = "";
                foreach (var string_b64Sub in string_b64Arr)
                {
                    if (!Directory.Exists(rootDir))
                        Directory.CreateDirectory(rootDir);

                    filename = $"{sale_order_id}.zpl";
                    // Pieces of 10 characters or fewer are skipped, such as the empty piece after
                    // a trailing '|'.
                    if (string_b64Sub.Length > 10)
                    {
                        // This decode is outside the try, so an invalid piece throws to the
                        // caller.
                        File.WriteAllBytes(Path.Combine(rootDir, filename), Convert.FromBase64String(string_b64Sub));
                        try
                        {
                            using (StreamReader r = new StreamReader(Path.Combine(rootDir, filename)))
                            {
                                while (r.Peek() >= 0)
                                {
                                    var readTxt = r.ReadLine();
                                    if (readTxt.Length > 0)
                                    {
                                        if (readTxt.Contains("^FO478,262^AdN,0,0^FWN^FH^FDBILL SENDER^FS"))
                                            txtfinal += readTxt.Replace("^FO478,262^AdN,0,0^FWN^FH^FDBILL SENDER^FS", "^FO478,262^AdN,0,0^FWN^FH^FDBILL SENDER^FS" + "\n" + "^FO360,882^AdN,0,0^FWN^FH^FDSO:" + sale_order_id + "^FS" + "\n" + "^FO360,902^AdN,0,0^FWN^FH^FDREFERENCE:" + reference_order_number + "^FS" + "\n" + "^FO360,922^AdN,0,0^FWN^FH^FDSKU:" + product_id + "^FS" + "\n" + "^FO360,942^AdN,0,0^FWN^FH^FDSELLER_SKU:" + seller_sku + "^FS" + "\n" + "^FO360,962^AdN,0,0^FWN^FH^FDQTY:" + quantity.ToString() + "^FS") + "\n";
                                        else txtfinal += readTxt + "\n";
                                    }
                                }
                            }
                            System.Threading.Thread.Sleep(250);
                            // A '|' follows each rebuilt label, so two labels give text1|text2|
                            // with a separator at the end.
                            txtfinal += "|";
                        }
                        catch (Exception)
                        {
                            // A failure on any label drops the labels already rebuilt and returns
                            // the whole original input.
                            return string_b64;
                        }
                    }
                }
                return txtfinal;
            }
        }

        /// <summary>
        /// Treats the argument as a file path, not as Base64. It returns true if '%PDF-' appears in
        /// any of the first three lines read, and empty lines count toward the three. An empty
        /// file, or any read error such as a missing file, gives false.
        /// </summary>
        public bool ValidaPDF(string targetPDF)
        {
            try
            {
                    using (StreamReader reader = new StreamReader(targetPDF))
                    {
                        var skey = 0;
                        while (reader.Peek() >= 0)
                        {
                            var readTxt = reader.ReadLine();
                            if (readTxt.Length > 0)
                            {
                                if (readTxt.Contains("%PDF-"))
                                {
                                    return true;
                                }
                            }
                            skey = skey + 1;
                            if (skey == 3) { break; }
                        }
                        return false;
                    }
            }
            catch (Exception)
            {
                return false;
            }
        }

        /// <summary>
        /// Writes one PDF at targetPDF that concatenates every Base64 PDF in archivos, in array
        /// order. FileMode.Create replaces any existing file at that path.
        /// </summary>
        public void CreateMergedPDF(string targetPDF, string[] archivos, string carrier)
        {
            using (FileStream stream = new FileStream(targetPDF, FileMode.Create))
            {

                // For this carrier, matched case-insensitively under the current culture, each
                // input is rasterized and rebuilt page by page; any other carrier's pages are
                // copied as they are.
                if (String.Compare(carrier, "Estafeta", StringComparison.CurrentCultureIgnoreCase) == 0)
                {
                    Document document = new Document(PageSize.LETTER);
                    // PdfCopy copies whole imported pages, and each page keeps its own size
                    // whatever default the Document has.
                    PdfCopy pdf = new PdfCopy(document, stream);
                    document.Open();
                    foreach (var archivo in archivos)
                    {
                        var images = new MagickImageCollection();
                        // Density 300 sets the render resolution, and UseMonochrome reduces each
                        // page to black and white before it is re-encoded.
                        images.Read(Convert.FromBase64String(archivo), new MagickReadSettings
                        {
                            Density = new Density(300, 300),
                            UseMonochrome = true,
                            Compression = CompressionMethod.LZMA
                        });

                        foreach (var imagen in images)
                        {
                            MemoryStream memStream = new MemoryStream();
                            // Each raster page becomes a one-page PDF in memory, and PdfReader
                            // parses the stream's internal buffer to append it.
                            imagen.Write(memStream, MagickFormat.Pdf);

                            pdf.AddDocument(new PdfReader(memStream.GetBuffer()));

                        }
                    }
                    // Closing the document finishes the merged file before the using block
                    // disposes the stream.
                    document.Close();
                }
                else
                {
                    Document document = new Document();
                    PdfCopy pdf = new PdfCopy(document, stream);
                    document.Open();
                    foreach (var archivo in archivos)
                    {
                        PdfReader reader = new PdfReader(Convert.FromBase64String(archivo));
                        pdf.AddDocument(reader);
                        // The reader is closed as soon as its pages have been added, one input at
                        // a time.
                        reader.Close();
                    }
                    document.Close();
                }
            }
        }
        /// <summary>
        /// Reads barcodes from a Base64 label PDF and records them, but only when the order's
        /// header has customer_id 100; any other order gets origenBase64 back unchanged. A
        /// single-item order has every page scanned and the codes stored against the given order. A
        /// multi-item order hands out pages in turn to every order sharing its reference prefix,
        /// and origenBase64 is replaced by a page belonging to the given order. Any exception is
        /// caught, and the value held at that moment is returned.
        /// </summary>
        public string LeeCodigoBarrasDePDF(string origenBase64, string sale_order_id, int user_id)
        {
            try
            { 
                //Lee codigo de barras de pdf
                clsConexion conexion = new clsConexion();
                var datorden = conexion.TraeDataTable("SELECT customer_id, carrier_id, shipment_provider, reference_order_number, count_items, sale_order_id, tracking_number FROM sale_order_header WHERE sale_order_id=@sale_order_id", new MySqlConnector.MySqlParameter[] { new MySqlConnector.MySqlParameter("@sale_order_id", sale_order_id) }, CommandType.Text);

                // If no header matches, Rows[0] throws and the catch returns the input unchanged.
                DataRow filaorden = datorden.Rows[0];

                if (int.Parse(filaorden["customer_id"].ToString()) == 100)
                {
                    // Pages are rendered at 300 dpi, monochrome and uncompressed, as images for
                    // barcode decoding.
                    var images = new MagickImageCollection();
                    images.Read(Convert.FromBase64String(origenBase64), new MagickReadSettings
                    {
                        Density = new Density(300, 300),
                        UseMonochrome = true,
                        Compression = CompressionMethod.NoCompression
                    });

                    // Splitting writes the files sale_order_id_1.pdf, sale_order_id_2.pdf and so
                    // on; archivos and images are paired by index, page for page.
                    string[] archivos = CreateSplitPDF(origenBase64, sale_order_id);

                    if (int.Parse(filaorden["count_items"].ToString()) < 2)
                    {
                        // On this path only labels with more than one page are scanned, so a
                        // one-page label records nothing.
                        if (images.Count > 1)
                        {
                            for (int i = 0; i < images.Count; i++)
                            {
                                MemoryStream memStream = new MemoryStream();
                                // Each page goes through PNG in memory into a System.Drawing
                                // Bitmap, which ZXing decodes. DecodeMultiple can return null,
                                // which the loop below replaces with an empty array.
                                images[i].Write(memStream, MagickFormat.Png);
                                BarcodeReader reader = new BarcodeReader();
                                Result[] Results = reader.DecodeMultiple(new System.Drawing.Bitmap(memStream));

                                foreach (Result item in Results ?? new Result[0])
                                {
                                    // For carrier 5 only codes starting with "JJD" are taken.
                                    // Other carriers take 12 characters from offset 22 of any code
                                    // of 34 to 99 characters; other codes are skipped.
                                    if (int.Parse(filaorden["carrier_id"].ToString()) == 5)
                                    {
                                        if (item.Text.StartsWith("JJD"))
                                        {
                                            // The shipping row is added only if this order and
                                            // code pair is new, while the page file is stored for
                                            // every accepted code; a page with two accepted codes
                                            // records both.
                                            BuscaShippingLabelInfo(sale_order_id, item.Text, user_id, int.Parse(filaorden["carrier_id"].ToString()));
                                            InsertaBase64(sale_order_id, item.Text, archivos[i]);
                                        }
                                    }
                                    else
                                    {
                                        if (item.Text.Length < 100 && item.Text.Length >= 34)
                                        {
                                            // Substring(22, 12) takes characters 22 to 33, which
                                            // is why 34 is the minimum length; a 34-character code
                                            // gives exactly its last 12.
                                            BuscaShippingLabelInfo(sale_order_id, item.Text.Substring(22, 12), user_id, int.Parse(filaorden["carrier_id"].ToString()));
                                            InsertaBase64(sale_order_id, item.Text.Substring(22, 12), archivos[i]);
                                        }
                                    }
                                }
                            }
                        }
                    }
                    else
                    {
                        // Removing the last two characters and adding '%' finds sibling orders:
                        // reference ABC123-01 matches every reference starting with ABC123-. The
                        // detail join yields one row per detail line, ordered by sale_order_id.
                        var datorden2 = conexion.TraeDataTable("SELECT H.customer_id, H.carrier_id, H.shipment_provider, H.reference_order_number, H.count_items, H.sale_order_id, D.quantity FROM sale_order_header H JOIN sale_order_detail D ON H.sale_order_id = D.sale_order_id WHERE H.reference_order_number LIKE @reference_prefix ORDER BY H.sale_order_id; ", new MySqlConnector.MySqlParameter[] { new MySqlConnector.MySqlParameter("@reference_prefix", filaorden["reference_order_number"].ToString().Substring(0, filaorden["reference_order_number"].ToString().Length - 2) + "%") }, CommandType.Text);
                        // cont walks pages across all sibling orders, one page per unit of
                        // quantity. With quantities 2 and 1, pages 0 and 1 go to the first order
                        // and page 2 to the second.
                        var cont = 0;
                        foreach (DataRow filaorden2 in datorden2.Rows)
                        {
                            for (var i=0; i< int.Parse(filaorden2["quantity"].ToString()); i++)
                            {
                                MemoryStream memStream = new MemoryStream();
                                images[cont].Write(memStream, MagickFormat.Png);
                                BarcodeReader reader = new BarcodeReader();
                                Result[] Results = reader.DecodeMultiple(new System.Drawing.Bitmap(memStream));
                                // When the page belongs to the requested order, origenBase64
                                // becomes that page's file, so with a quantity above one the last
                                // such page wins.
                                if (String.Compare(sale_order_id, filaorden2["sale_order_id"].ToString(), StringComparison.CurrentCultureIgnoreCase) == 0)
                                    origenBase64 = Convert.ToBase64String(File.ReadAllBytes(archivos[cont]));

                                // encontro stops scanning a page at the first code that created a
                                // new shipping row. A code already on record is still stored by
                                // InsertaBase64, and scanning of that page continues.
                                var encontro = false;
                                foreach (Result item in Results ?? new Result[0])
                                {
                                    if (int.Parse(filaorden["carrier_id"].ToString()) == 5)
                                    {
                                        if (item.Text.StartsWith("JJD"))
                                        {
                                            encontro = BuscaShippingLabelInfoXTrackingNumber(filaorden2["sale_order_id"].ToString(), item.Text, user_id, int.Parse(filaorden["carrier_id"].ToString()));
                                            InsertaBase64(filaorden2["sale_order_id"].ToString(), item.Text, archivos[cont]);
                                            if (encontro) break;
                                        }
                                    }
                                    else
                                    {
                                        if (item.Text.Length < 100 && item.Text.Length >= 34)
                                        {
                                            encontro = BuscaShippingLabelInfoXTrackingNumber(filaorden2["sale_order_id"].ToString(), item.Text.Substring(22, 12), user_id, int.Parse(filaorden["carrier_id"].ToString()));
                                            InsertaBase64(filaorden2["sale_order_id"].ToString(), item.Text.Substring(22, 12), archivos[cont]);
                                            if (encontro) break;
                                        }
                                    }
                                }
                                cont++;
                            }

                        }
                    }

                }
            }
            catch (Exception env)
            {
                // The message is captured and not used further; the method falls through and
                // returns origenBase64 as it stood, which may already be a single page.
                var es = env.Message;
            }

            return origenBase64;

        }
        /// <summary>
        /// Writes each page of the Base64 PDF to its own file sale_order_id_i.pdf (i from 1) in the
        /// working folder, and returns the paths in page order. The folder is not created here, so
        /// it must already exist. Any failure stops the loop and returns only the paths written so
        /// far, which is an empty array if the input cannot be parsed.
        /// </summary>
        public string[] CreateSplitPDF(string origenBase64, string sale_order_id)
        {
            List<string> archivos = new List<string>();
            try
            {
                var rootDir = @"C:\MerchantExportCBT\guias";
                PdfReader reader = new PdfReader(Convert.FromBase64String(origenBase64));
                var paginas = reader.NumberOfPages;
                for (int i = 1; i <= reader.NumberOfPages; i++)
                {
                    string nPaginaSeparada = Path.Combine(rootDir, $"{sale_order_id}_{i}.pdf");

                    // Each new document takes the source page's size, so the single-page copy
                    // keeps its dimensions.
                    Document document = new Document(reader.GetPageSize(i));
                    PdfCopy copy = new PdfCopy(document, new FileStream(nPaginaSeparada, FileMode.Create));
                    document.Open();
                    PdfImportedPage page = copy.GetImportedPage(reader, i);
                    copy.AddPage(page);
                    // The document is closed before its path is added, so every returned path
                    // points to a finished file.
                    document.Close();
                    copy.Close();

                    archivos.Add(nPaginaSeparada);

                    System.Threading.Thread.Sleep(250);
                }
            }
            catch (Exception)
            { }
            return archivos.ToArray();
        }

        /// <summary>
        /// Rasterizes every page of the Base64 PDF to 300 dpi monochrome images and rebuilds a PDF
        /// from them in memory, returned as Base64. The result holds image pages only, so any
        /// selectable text or form fields are gone. Unlike the stamping methods, a failure returns
        /// the string "0" rather than the input.
        /// </summary>
        public string ConviertePDFEditable(string origenBase64)
        {
            try
            {
                MemoryStream memRes = new MemoryStream();
                Document document = new Document(PageSize.LETTER);
                // PdfCopy writes into memRes, and ToArray is called only after document.Close has
                // written the complete file.
                PdfCopy pdf = new PdfCopy(document, memRes);
                document.Open();


                var images = new MagickImageCollection();

                images.Read(Convert.FromBase64String(origenBase64), new MagickReadSettings
                {
                    Density = new Density(300, 300),
                    UseMonochrome = true,
                    Compression = CompressionMethod.LZMA
                });

                // Each image becomes a one-page PDF appended in the original page order.
                foreach (MagickImage sub_images in images)
                {
                    MemoryStream memStream = new MemoryStream();
                    sub_images.Write(memStream, MagickFormat.Pdf);
                    pdf.AddDocument(new PdfReader(memStream.GetBuffer()));
                }

                document.Close();

                return Convert.ToBase64String(memRes.ToArray());
            }
            catch (Exception)
            {
                return "0";
            }
        }

        /// <summary>
        /// Follows the same write-then-stamp flow as Base64Converter, but places an embedded PNG
        /// resource on every page instead of text. It returns the stamped PDF as Base64, or the
        /// input on any failure inside the try; decoding before the try still throws.
        /// </summary>
        public string AgregaImagen(string string_b64, string sale_order_id, string product_id, string seller_sku, string quantity, string carrier_name, string customer_id)
        {
            var rootDir = @"C:\MerchantExportCBT\guias";

            var filename = $"{sale_order_id}.pdf";

            if (!Directory.Exists(rootDir))
                Directory.CreateDirectory(rootDir);

            File.WriteAllBytes(rootDir + @"\" + filename, Convert.FromBase64String(string_b64));


            try
            {
                PdfReader reader = new PdfReader(Convert.FromBase64String(string_b64));
                // iTextSharp.LGPLv2.Core's Close leaves the output stream open (iTextSharp 5 closed it), which blocks the next writer of the label.
                FileStream salida = new FileStream(rootDir + @"\" + filename, FileMode.Create);
                PdfStamper stamper = new PdfStamper(reader, salida);

                BaseFont bf = BaseFont.CreateFont(BaseFont.HELVETICA, BaseFont.CP1252, BaseFont.NOT_EMBEDDED);

                for (int x = 1; x <= reader.NumberOfPages; x++)
                {
                    PdfContentByte cb = stamper.GetOverContent(x);
                    var size = reader.GetPageSize(x);
                    var width = size.Width;
                    var height = size.Height;
                    // The image is loaded again for every page; SetAbsolutePosition fixes its
                    // lower-left corner 50 points from the left and bottom edges, and no scaling
                    // is applied.
                    var customerImg = Image.GetInstance(MerchantBLLWPF.Properties.Resources.Rappi_Transparente, System.Drawing.Imaging.ImageFormat.Png);
                    customerImg.SetAbsolutePosition(50, 50);
                        // false asks for the image to be added as an XObject rather than inline in
                        // the page content stream.
                        cb.AddImage(customerImg,false);
                }

                stamper.Close();
                salida.Close();
                reader.Close();

                string targetPDF = Convert.ToBase64String(File.ReadAllBytes(rootDir + @"\" + filename));
                System.Threading.Thread.Sleep(250);

                return targetPDF;
            }
            catch (Exception)
            {
                return string_b64;
            }
        }

        /// <summary>
        /// Inserts a shipping_label_info row only when no row has this exact order and code pair,
        /// so scanning the same page again adds nothing. Carrier id 5 stores one fixed carrier name
        /// and any other id another, and the same value fills both carrier_name and service_type.
        /// Cost 0 and shipment_type 1 are fixed.
        /// </summary>
        private void BuscaShippingLabelInfo(string sale_order_id, string codigo, int user_id, int carrier_id)
        {
            clsConexion conexion = new clsConexion();
            var datshipping_label_info = conexion.TraeDataTable("SELECT * FROM shipping_label_info WHERE sale_order_id=@sale_order_id AND tracking_number=@tracking_number", new MySqlConnector.MySqlParameter[] { new MySqlConnector.MySqlParameter("@sale_order_id", sale_order_id), new MySqlConnector.MySqlParameter("@tracking_number", codigo) }, CommandType.Text);
            if (datshipping_label_info.Rows.Count == 0)
                conexion.EjecutaConsulta("INSERT INTO shipping_label_info (sale_order_id, tracking_number, carrier_name, service_type, shipment_cost, shipment_type, user_id, date_created) VALUES(@sale_order_id, @tracking_number, @carrier_name, @carrier_name, 0, 1, @user_id, NOW()) ", new MySqlConnector.MySqlParameter[] { new MySqlConnector.MySqlParameter("@sale_order_id", sale_order_id), new MySqlConnector.MySqlParameter("@tracking_number", codigo), new MySqlConnector.MySqlParameter("@carrier_name", carrier_id == 5 ? "DHL" : "Fedex"), new MySqlConnector.MySqlParameter("@user_id", user_id) }, CommandType.Text);
        }

        /// <summary>
        /// Unlike BuscaShippingLabelInfo, the lookup uses the tracking number alone, so a code
        /// already recorded for any order blocks the insert. Returns true only when it inserted a
        /// row.
        /// </summary>
        private bool BuscaShippingLabelInfoXTrackingNumber(string sale_order_id, string codigo, int user_id, int carrier_id)
        {
            clsConexion conexion = new clsConexion();
            var datshipping_label_info = conexion.TraeDataTable("SELECT * FROM shipping_label_info WHERE tracking_number=@tracking_number", new MySqlConnector.MySqlParameter[] { new MySqlConnector.MySqlParameter("@tracking_number", codigo) }, CommandType.Text);
            if (datshipping_label_info.Rows.Count == 0)
            { 
                conexion.EjecutaConsulta("INSERT INTO shipping_label_info (sale_order_id, tracking_number, carrier_name, service_type, shipment_cost, shipment_type, user_id, date_created) VALUES(@sale_order_id, @tracking_number, @carrier_name, @carrier_name, 0, 1, @user_id, NOW()) ", new MySqlConnector.MySqlParameter[] { new MySqlConnector.MySqlParameter("@sale_order_id", sale_order_id), new MySqlConnector.MySqlParameter("@tracking_number", codigo), new MySqlConnector.MySqlParameter("@carrier_name", carrier_id == 5 ? "DHL" : "Fedex"), new MySqlConnector.MySqlParameter("@user_id", user_id) }, CommandType.Text);
                return true;
            } else return false;
        }

        /// <summary>
        /// Stores the file at archivo as Base64 against the tracking number. It inserts when no row
        /// has that number, and otherwise updates the row matching both order and number. The file
        /// is read at call time, so it must still exist on disk.
        /// </summary>
        private void InsertaBase64(string sale_order_id, string codigo, string archivo)
        {
            clsConexion conexion = new clsConexion();
            var datos_base64 = conexion.TraeDataTable("SELECT * FROM sale_order_tracking_number WHERE tracking_number=@tracking_number", new MySqlConnector.MySqlParameter[] { new MySqlConnector.MySqlParameter("@tracking_number", codigo) }, CommandType.Text);

                conexion.EjecutaConsulta((datos_base64.Rows.Count == 0) ?
                "INSERT INTO sale_order_tracking_number (sale_order_id, tracking_number, tracking_base64, date_created) VALUES (@sale_order_id, @tracking_number, @tracking_base64, NOW())" :
                "UPDATE sale_order_tracking_number SET tracking_base64=@tracking_base64 WHERE sale_order_id=@sale_order_id AND tracking_number=@tracking_number", new MySqlConnector.MySqlParameter[] { new MySqlConnector.MySqlParameter("@sale_order_id", sale_order_id), new MySqlConnector.MySqlParameter("@tracking_number", codigo), new MySqlConnector.MySqlParameter("@tracking_base64", Convert.ToBase64String(File.ReadAllBytes(archivo))) }, CommandType.Text);

        }

        /// <summary>
        /// Replaces any file at path with the ZPL text followed by a line break, written by
        /// File.CreateText in UTF-8. Returns false and prints the exception on any failure, such as
        /// a missing directory.
        /// </summary>
        public bool CreateFileZPL(string zpl, string path)
        {
            string destinationFile = path;
            try
            {
                // Create a file to write to. 
                if (File.Exists(destinationFile))
                {                    
                    File.Delete(destinationFile);
                }                    

                using (StreamWriter sw = File.CreateText(destinationFile))
                {
                    sw.WriteLine(zpl);
                }

                return true;
            }
            catch (Exception ex)
            {
                Console.WriteLine(ex.ToString());
                return false;
            }
        }




    }
}

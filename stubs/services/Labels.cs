// Stands in for the label services the program downloads shipping labels from: MercadoLibre
// shipment_labels (PDF, or ZPL in a zip), Linio's label endpoint and its label page, Walmart (label,
// shipping confirmation, Pangea label), ClaroShop guiasyanexos (answered through Marketplaces.cs),
// Liverpool/Coppel Mirakl order documents (upload and zip download) and the barcode image generator.
// Each label is a PDF (or ZPL) made for the shipment asked for: its tracking number is derived from the
// request, printed and drawn as a Code 128 barcode, and registered with CarrierStatus as issued.
// GET /labels/issued lists the labels issued.
using System.Collections.Concurrent;
using System.IO.Compression;
using System.Security.Cryptography;
using System.Text;

public static class Labels
{
    record Issued(string Service, string Key, string TrackingNumber, DateTime Date);
    static readonly ConcurrentQueue<Issued> IssuedLabels = new();
    static readonly ConcurrentDictionary<string, List<(string Name, byte[] Content)>> Documents = new();
    static readonly ConcurrentDictionary<string, byte[]> Barcodes = new();

    // n decimal digits derived from the text (the same request gives the same tracking number).
    public static string Digits(string text, int n)
    {
        var hash = SHA256.HashData(Encoding.UTF8.GetBytes(text));
        var sb = new StringBuilder();
        for (int i = 0; sb.Length < n; i++) sb.Append(hash[i % hash.Length] % 10);
        return sb.ToString();
    }

    static string Issue(string service, string key, string tracking, string carrier)
    {
        IssuedLabels.Enqueue(new Issued(service, key, tracking, DateTime.Now));
        CarrierStatus.Register(carrier, tracking, "Etiqueta generada");
        return tracking;
    }

    // A 4 × 6 in label: carrier, tracking number, the lines given and the barcode of the code given.
    static byte[] Label(string carrier, string tracking, string barcode, params string[] lines) => Label(new Page(), carrier, tracking, barcode, lines);

    // The same label on the page given.
    static byte[] Label(Page page, string carrier, string tracking, string barcode, params string[] lines)
    {
        page.Text(18, page.Height - 32, 16, carrier);
        page.Text(18, page.Height - 52, 11, "Guia: " + tracking);
        float y = page.Height - 72;
        foreach (var l in lines) { page.Text(18, y, 10, l); y -= 14; }
        page.Barcode(18, 60, 60, barcode);
        return Pdf(page);
    }

    public static byte[] Pdf(params Page[] pages)
    {
        var ms = new MemoryStream();
        var offsets = new List<long>();
        var latin = Encoding.Latin1;
        void Obj(string body) { offsets.Add(ms.Position); var b = latin.GetBytes((offsets.Count) + " 0 obj\n" + body + "\nendobj\n"); ms.Write(b); }
        ms.Write(latin.GetBytes("%PDF-1.4\n"));
        string kids = string.Join(" ", pages.Select((p, i) => (4 + 2 * i) + " 0 R"));
        Obj("<< /Type /Catalog /Pages 2 0 R >>");
        Obj("<< /Type /Pages /Kids [" + kids + "] /Count " + pages.Length + " >>");
        Obj("<< /Type /Font /Subtype /Type1 /BaseFont /Helvetica /Encoding /WinAnsiEncoding >>");
        for (int i = 0; i < pages.Length; i++)
        {
            string content = pages[i].Content.ToString();
            Obj("<< /Type /Page /Parent 2 0 R /MediaBox [0 0 " + pages[i].Width + " " + pages[i].Height + "] /Resources << /Font << /F1 3 0 R >> >> /Contents " + (5 + 2 * i) + " 0 R >>");
            Obj("<< /Length " + latin.GetByteCount(content) + " >>\nstream\n" + content + "\nendstream");
        }
        long xref = ms.Position;
        var sb = new StringBuilder("xref\n0 " + (offsets.Count + 1) + "\n0000000000 65535 f \n");
        foreach (var o in offsets) sb.Append(o.ToString("D10") + " 00000 n \n");
        sb.Append("trailer\n<< /Size " + (offsets.Count + 1) + " /Root 1 0 R >>\nstartxref\n" + xref + "\n%%EOF\n");
        ms.Write(latin.GetBytes(sb.ToString()));
        return ms.ToArray();
    }

    // A page of Width × Height points (4 × 6 in unless said).
    public class Page
    {
        public readonly StringBuilder Content = new();
        public int Width = 288, Height = 432;
        public static Page Letter() => new() { Width = 612, Height = 792 };
        public void Text(float x, float y, float size, string text) =>
            Content.Append($"BT /F1 {size} Tf {x} {y} Td ({text.Replace("\\", "\\\\").Replace("(", "\\(").Replace(")", "\\)")}) Tj ET\n");
        // Code 128 bars of 1.5 pt a module.
        public void Barcode(float x, float y, float height, string code)
        {
            bool[] modules = new ZXing.OneD.Code128Writer().encode(code);
            for (int i = 0; i < modules.Length; i++)
            {
                if (!modules[i] || (i > 0 && modules[i - 1])) continue;
                int run = 1; while (i + run < modules.Length && modules[i + run]) run++;
                Content.Append($"{x + i * 1.5f} {y} {run * 1.5f} {height} re f\n");
            }
        }
    }

    static byte[] Zip(params (string Name, byte[] Content)[] entries)
    {
        var ms = new MemoryStream();
        using (var zip = new ZipArchive(ms, ZipArchiveMode.Create, true))
            foreach (var (name, content) in entries)
                using (var s = zip.CreateEntry(name).Open()) s.Write(content);
        return ms.ToArray();
    }

    static IResult PdfFile(byte[] pdf) => Results.File(pdf, "application/pdf");

    // The Claro/Sears label of an order: the answer of pedidos?action=guiasyanexos (a data URI).
    public static object ClaroGuia(string nopedido, string carrier)
    {
        string tracking = Issue("claro", nopedido, "7" + Digits("claro" + nopedido, 11), carrier ?? "Fedex");
        var pdf = Label(carrier ?? "Fedex", tracking, tracking, "Pedido Claro Shop: " + nopedido);
        return new { guia_embarque = "data:application/pdf;base64," + Convert.ToBase64String(pdf), guia = tracking };
    }

    public static void Map(WebApplication app)
    {
        app.MapGet("/labels/issued", () => Results.Json(IssuedLabels.ToArray()));

        // MercadoLibre: token in the Authorization header or the access_token parameter.
        app.MapGet("/mercadolibre/shipment_labels", (HttpRequest req, string shipment_ids, string response_type, string access_token) =>
        {
            string bearer = req.Headers.Authorization.ToString();
            if (string.IsNullOrWhiteSpace(access_token ?? (bearer.StartsWith("Bearer ") ? bearer.Substring(7) : null)))
                return Results.Json(new { message = "invalid access token", error = "unauthorized", status = 401 }, statusCode: 401);
            if (!long.TryParse(shipment_ids, out var id) || id <= 0)
                return Results.Json(new { message = "Shipment " + shipment_ids + " not found", error = "not_found", status = 404 }, statusCode: 404);
            string tracking = Issue("mercadolibre", shipment_ids, "4" + Digits("ml" + shipment_ids, 10), "MercadoEnvios");
            if (response_type == "zpl2")
            {
                string zpl = "^XA^CI28\n^FO28,30^A0N,40,35^FDMercado Envios^FS\n^FO478,240^AdN,0,0^FWN^FH^FDBILL THIRD PARTY^FS\n^FO28,120^A0N,30,30^FDEnvio: " + shipment_ids
                             + "^FS\n^FO28,160^A0N,30,30^FDGuia: " + tracking + "^FS\n^FO28,220^BY3^BCN,120,Y,N,N^FD" + tracking + "^FS\n^XZ\n";
                return Results.File(Zip(("Etiqueta de envio.txt", Encoding.UTF8.GetBytes(zpl))), "application/zip", "etiquetas.zip");
            }
            return PdfFile(Label("Mercado Envios", tracking, tracking, "Envio: " + shipment_ids));
        });

        // Linio: the label endpoint (m_configuration ENDPOINT_LN_GETLABEL) and the label page.
        IResult Linio(string shippment_id, string reference_order_number)
        {
            if (string.IsNullOrEmpty(reference_order_number))
                return Results.Json(new { ErrorMessage = "E018: Order reference is mandatory" }, statusCode: 400);
            string tracking = Issue("linio", reference_order_number, "79" + Digits("linio" + reference_order_number, 10), "Fedex");
            return PdfFile(Label("Linio - FedEx", tracking, tracking, "Orden: " + reference_order_number, "Envio: " + shippment_id));
        }
        app.MapGet("/linio/getlabel", (string shippment_id, string reference_order_number) => Linio(shippment_id, reference_order_number));
        app.MapGet("/labelservice/_dashboard/go/liniosync/getTrackingLabel.php", (string shippment_id, string reference_order_number) => Linio(shippment_id, reference_order_number));

        // Walmart: label and shipping confirmation by order, Pangea label by tracking number; its labels are Letter pages.
        app.MapGet("/walmart/getlabel", (string order_id) =>
        {
            if (string.IsNullOrEmpty(order_id)) return Results.Json(new { error = "order_id requerido" }, statusCode: 400);
            string tracking = Issue("walmart", order_id, "79" + Digits("walmart" + order_id, 10), "Fedex");
            return PdfFile(Label(Page.Letter(), "Walmart - FedEx", tracking, tracking, "Orden: " + order_id));
        });
        app.MapGet("/walmart/confirmshipping", (string order_id) =>
        {
            var confirmed = IssuedLabels.LastOrDefault(l => l.Service == "walmart" && l.Key == order_id);
            if (confirmed == null) return Results.Json(new { error = "La orden " + order_id + " no tiene guia" }, statusCode: 404);
            IssuedLabels.Enqueue(confirmed with { Service = "walmart-confirmado", Date = DateTime.Now });
            return Results.Json(new { order_id, status = "Shipped", tracking_number = confirmed.TrackingNumber });
        });
        app.MapGet("/walmart/pangea/getlabel", (string tracking_number) =>
        {
            if (string.IsNullOrEmpty(tracking_number) || tracking_number.Length < 6)
                return Results.Json(new { error = "tracking_number invalido" }, statusCode: 404);
            Issue("walmart-pangea", tracking_number, tracking_number, "Fedex");
            return PdfFile(Label(Page.Letter(), "Walmart Pangea - FedEx", tracking_number, tracking_number));
        });

        // Mirakl (Liverpool, Coppel): documents uploaded for an order (OR74) and the zip of its
        // documents (OR73). With no document uploaded, the carrier's label is made: a FedEx label whose
        // barcode holds the tracking number at characters 22 to 33, and a delivery receipt page.
        foreach (var fam in new[] { "liverpool", "coppel" })
        {
            app.MapPost("/" + fam + "/api/orders/{id}/documents", async (string id, HttpRequest req) =>
            {
                var form = await req.ReadFormAsync();
                var docs = Documents.GetOrAdd(fam + ":" + id, _ => new());
                foreach (var f in form.Files)
                {
                    var ms = new MemoryStream(); await f.CopyToAsync(ms);
                    lock (docs) docs.Add((f.FileName, ms.ToArray()));
                }
                return Results.Json(new { order_documents = form.Files.Select(f => new { file_name = f.FileName }), errors_count = 0 });
            });
            app.MapGet("/" + fam + "/api/orders/documents/download", (string order_ids) =>
            {
                var entries = new List<(string, byte[])>();
                foreach (var id in order_ids.Split(','))
                {
                    if (Documents.TryGetValue(fam + ":" + id, out var docs)) { lock (docs) entries.AddRange(docs); continue; }
                    string tracking = Issue(fam, id, "7" + Digits(fam + id, 11), "Fedex");
                    // A letter sheet with the label in its upper half.
                    var label = Page.Letter();
                    label.Text(270, 740, 16, "FedEx - " + (fam == "liverpool" ? "Liverpool" : "Coppel"));
                    label.Text(270, 720, 11, "Guia: " + tracking);
                    label.Text(270, 706, 10, "Pedido: " + id);
                    label.Barcode(40, 420, 70, "9622" + Digits("fx" + id, 18) + tracking);
                    var receipt = Page.Letter();
                    receipt.Text(40, 740, 14, "Comprobante de entrega");
                    receipt.Text(40, 720, 10, "Pedido: " + id + "  Guia: " + tracking);
                    entries.Add(("Guia_" + id + ".pdf", Pdf(label, receipt)));
                }
                return Results.File(Zip(entries.ToArray()), "application/zip", "documents.zip");
            });
        }

        // Barcode generator (m_configuration ENDPOINT_MKZ_BARCODEGEN, files under ENDPOINT_MKZ_BARCODEFOLDER).
        app.MapGet("/barcode", (string code) =>
        {
            if (string.IsNullOrEmpty(code)) return Results.BadRequest(new { error = "code requerido" });
            var image = Bmp(new ZXing.OneD.Code128Writer().encode(code));
            Barcodes[code] = image;
            return Results.File(image, "image/bmp");
        });
        app.MapGet("/barcode/files/{name}", (string name) =>
            name.StartsWith("_") && name.EndsWith(".jpg") && Barcodes.TryGetValue(name[1..^4], out var image)
                ? Results.File(image, "image/bmp") : Results.NotFound());
    }

    // 24-bit BMP of the bars, 3 pixels a module, 10 modules of quiet zone, 80 pixels high.
    static byte[] Bmp(bool[] modules)
    {
        int width = (modules.Length + 20) * 3, height = 80, stride = (width * 3 + 3) & ~3;
        var ms = new MemoryStream();
        var w = new BinaryWriter(ms);
        w.Write((byte)'B'); w.Write((byte)'M'); w.Write(54 + stride * height); w.Write(0); w.Write(54);
        w.Write(40); w.Write(width); w.Write(height); w.Write((short)1); w.Write((short)24); w.Write(0); w.Write(stride * height); w.Write(2835); w.Write(2835); w.Write(0); w.Write(0);
        var row = new byte[stride];
        for (int x = 0; x < width; x++)
        {
            int m = x / 3 - 10;
            byte v = m >= 0 && m < modules.Length && modules[m] ? (byte)0 : (byte)255;
            row[x * 3] = row[x * 3 + 1] = row[x * 3 + 2] = v;
        }
        for (int y = 0; y < height; y++) w.Write(row);
        return ms.ToArray();
    }
}

// Stands in for the carriers the shipping screen (ShippmentList) quotes and labels with: the FedEx bridge
// (rateservice, createlabel) and FedEx ship SOAP service (processShipment, uploadCartaPorte), Estafeta's
// SOAP label and rate services, Sr. Envios (shipments = quote, label), 99 Minutos (rates, order, guide),
// iEnvios (cotizacion, guia), RedPack's SOAP service (coberturaNacional, cotizacionNacional,
// documentacion) and H&U (label, national label). Tracking status endpoints are in CarrierStatus.cs.
// A quote is priced from the package's weight and size (volumetric kg = cm³ / 5000) and the distance
// between the zip codes; a label is a PDF made for that shipment, with a tracking number derived from the
// request. GET /carriers/labels lists the labels issued; GET /carriers/labels/{tracking}.pdf returns one.
using System.Collections.Concurrent;
using System.Globalization;
using System.Security.Cryptography;
using System.Text;
using System.Text.Json.Nodes;
using System.Xml.Linq;

public static class Carriers
{
    public record Label(string Carrier, string TrackingNumber, string Reference, string Service, decimal Cost, DateTime Date);
    record Rate(string Provider, string Service, decimal Price, string From, string To, decimal Weight);

    /// <summary>Labels issued, by tracking number.</summary>
    public static readonly ConcurrentDictionary<string, Label> Issued = new();
    /// <summary>
    /// Labels, their PDFs, quotes and waybills live only in memory for the life of the process and
    /// are gone after a restart, unlike the carriers' own records.
    /// </summary>
    static readonly ConcurrentDictionary<string, byte[]> Pdfs = new();
    static readonly ConcurrentDictionary<long, Rate> SrEnviosRates = new();
    static readonly ConcurrentDictionary<int, Rate> IEnviosQuotes = new();
    static readonly ConcurrentDictionary<string, string> CartasPorte = new();
    static long nextRate = 640000;
    static int nextFolio = 910000;
    static readonly CultureInfo Inv = CultureInfo.InvariantCulture;

    static decimal Num(object v) => decimal.TryParse(Convert.ToString(v, Inv), NumberStyles.Any, Inv, out var d) ? d : 0;

    // base + per kg × billable kg (the larger of real and volumetric), times 1 + 10% per 10 between the zip codes' first two digits.
    static decimal Price(decimal baseCost, decimal perKg, decimal kg, decimal l, decimal w, decimal h, string from, string to)
    {
        decimal billable = Math.Ceiling(Math.Max(kg, l * w * h / 5000m));
        int zone = Math.Abs(Prefix(from) - Prefix(to)) / 10;
        // Every carrier here is priced by this one formula with its own base and per-kg figures,
        // not by a tariff; for 3 kg in a 30 × 20 × 10 cm box (1.2 kg volumetric), 3 kg is billed,
        // and zip codes 06000 and 64000 give zone (64 − 6) / 10 = 5, so 140 + 18 × 3 = 194 times
        // 1.5 gives 291.
        return Math.Round((baseCost + perKg * billable) * (1 + zone / 10m), 2);
    }

    static int Prefix(string zip) => int.TryParse((zip ?? "").PadLeft(5, '0').Substring(0, 2), out var p) ? p : 0;

    static string Digits(string text, int n)
    {
        // Tracking numbers come from a hash of the request, not from a carrier's sequence, so the
        // same request always gets the same number and issuing it again overwrites the earlier
        // label.
        var hash = SHA256.HashData(Encoding.UTF8.GetBytes(text));
        var sb = new StringBuilder();
        for (int i = 0; sb.Length < n; i++) sb.Append(hash[i % hash.Length] % 10);
        return sb.ToString();
    }

    static byte[] Issue(string carrier, string tracking, string reference, string service, decimal cost, params string[] lines)
    {
        var pdf = Pdf(new[] { carrier, "Guia: " + tracking, "Referencia: " + reference, "Servicio: " + service }.Concat(lines).ToArray());
        Issued[tracking] = new Label(carrier, tracking, reference, service, cost, DateTime.Now);
        Pdfs[tracking] = pdf;
        return pdf;
    }

    // One 4 × 6 in page with a line of text per entry.
    static byte[] Pdf(string[] lines)
    {
        // The label holds only these text lines in Helvetica, with no barcode, unlike a carrier's
        // printed label.
        var content = new StringBuilder("BT /F1 11 Tf 18 400 Td 14 TL\n");
        foreach (var l in lines) content.Append('(').Append(l.Replace("\\", "\\\\").Replace("(", "\\(").Replace(")", "\\)")).Append(") Tj T*\n");
        content.Append("ET");
        var objs = new[] {
            "<< /Type /Catalog /Pages 2 0 R >>", "<< /Type /Pages /Kids [3 0 R] /Count 1 >>",
            "<< /Type /Page /Parent 2 0 R /MediaBox [0 0 288 432] /Resources << /Font << /F1 4 0 R >> >> /Contents 5 0 R >>",
            "<< /Type /Font /Subtype /Type1 /BaseFont /Helvetica /Encoding /WinAnsiEncoding >>",
            "<< /Length " + Encoding.Latin1.GetByteCount(content.ToString()) + " >>\nstream\n" + content + "\nendstream" };
        var sb = new StringBuilder("%PDF-1.4\n");
        var offsets = new List<int>();
        for (int i = 0; i < objs.Length; i++) { offsets.Add(Encoding.Latin1.GetByteCount(sb.ToString())); sb.Append(i + 1).Append(" 0 obj\n").Append(objs[i]).Append("\nendobj\n"); }
        int xref = Encoding.Latin1.GetByteCount(sb.ToString());
        sb.Append("xref\n0 ").Append(objs.Length + 1).Append("\n0000000000 65535 f \n");
        foreach (var o in offsets) sb.Append(o.ToString("D10")).Append(" 00000 n \n");
        sb.Append("trailer\n<< /Size ").Append(objs.Length + 1).Append(" /Root 1 0 R >>\nstartxref\n").Append(xref).Append("\n%%EOF\n");
        return Encoding.Latin1.GetBytes(sb.ToString());
    }

    static string Host(HttpRequest req) => req.Scheme + "://" + req.Host;
    static async Task<JsonNode> Json(HttpRequest req) => JsonNode.Parse(await new StreamReader(req.Body).ReadToEndAsync());
    static async Task<XElement> SoapOperation(HttpRequest req) =>
        XDocument.Parse(await new StreamReader(req.Body).ReadToEndAsync()).Descendants().First(e => e.Name.LocalName == "Body").Elements().First();
    static string Val(XElement e, string name) => e?.Descendants().FirstOrDefault(x => x.Name.LocalName == name)?.Value ?? "";
    static IResult Soap(params XElement[] payload) =>
        Results.Content(new XElement(XName.Get("Envelope", "http://schemas.xmlsoap.org/soap/envelope/"),
            new XElement(XName.Get("Body", "http://schemas.xmlsoap.org/soap/envelope/"), payload)).ToString(), "text/xml; charset=utf-8");

    public static void Map(WebApplication app)
    {
        app.MapGet("/carriers/labels", () => Issued.Values.OrderBy(l => l.Date));
        app.MapGet("/carriers/labels/{tracking}.pdf", (string tracking) =>
            Pdfs.TryGetValue(tracking, out var pdf) ? Results.File(pdf, "application/pdf") : Results.NotFound());

        // FedEx bridge (ModelFedex): JSON rate and label for a package between two zip codes.
        app.MapPost("/fedex/rateservice/", async (HttpRequest req) =>
        {
            var b = await Json(req);
            decimal kg = Num(b["weight"]), l = Num(b["length"]), w = Num(b["width"]), h = Num(b["height"]);
            string from = (string)b["origin_zipcode"], to = (string)b["destination_zipcode"];
            if (kg <= 0 || string.IsNullOrEmpty(from) || string.IsNullOrEmpty(to))
                return Results.Json(new { error = "weight, origin_zipcode and destination_zipcode are required" }, statusCode: 400);
            return Results.Json(new
            {
                rates = new[] {
                    new { service_type = "FEDEX_EXPRESS_SAVER", service_name = "Express Saver", days = 3, total = Price(140, 18, kg, l, w, h, from, to) },
                    new { service_type = "STANDARD_OVERNIGHT", service_name = "Standard Overnight", days = 1, total = Price(210, 26, kg, l, w, h, from, to) } }
            });
        });
        app.MapPost("/fedex/createlabel/", async (HttpRequest req) =>
        {
            var b = await Json(req);
            decimal kg = Num(b["weight"]), l = Num(b["length"]), w = Num(b["width"]), h = Num(b["height"]);
            string from = (string)b["origin_zipcode"], to = (string)b["destination_zipcode"], reference = (string)b["reference"] ?? "";
            if (kg <= 0 || string.IsNullOrEmpty(from) || string.IsNullOrEmpty(to))
                return Results.Json(new { error = "weight, origin_zipcode and destination_zipcode are required" }, statusCode: 400);
            string tracking = "7" + Digits("fedex|" + reference + "|" + from + "|" + to + "|" + kg, 11);
            decimal cost = Price(140, 18, kg, l, w, h, from, to);
            var pdf = Issue("FedEx", tracking, reference, "FEDEX_EXPRESS_SAVER", cost, "De CP " + from + " a CP " + to, "Peso: " + kg + " kg");
            return Results.Json(new { tracking_number = tracking, service_type = "FEDEX_EXPRESS_SAVER", total = cost, label_base64 = Convert.ToBase64String(pdf) });
        });

        // FedEx ship SOAP service (clsFedex): processShipment issues the label, uploadCartaPorte takes the waybill of one it issued.
        app.MapPost("/fedex/ship", async (HttpRequest req) =>
        {
            var op = await SoapOperation(req);
            XElement Reply(string name, string severity, string message, params object[] detail) =>
                new XElement(name, new XElement("HighestSeverity", severity),
                    new XElement("Notifications", new XElement("Notification", new XElement("Message", message))), detail);
            if (op.Name.LocalName == "uploadCartaPorte")
            {
                string t = Val(op, "TrackingNumber");
                if (!Issued.TryGetValue(t, out var label) || label.Carrier != "FedEx")
                    return Soap(Reply("UploadCartaPorteReply", "ERROR", "Tracking number " + t + " not found"));
                CartasPorte[t] = Val(op, "OriginPostalCode") + "->" + Val(op, "DestinationPostalCode") + " " + Val(op, "ItemDescription");
                return Soap(Reply("UploadCartaPorteReply", "SUCCESS", "Carta Porte registrada"));
            }
            var s = op.Element("RequestedShipment");
            decimal kg = Num(Val(s, "Weight")), l = Num(Val(s, "Length")), w = Num(Val(s, "Width")), h = Num(Val(s, "Height"));
            string from = Val(s.Element("Shipper"), "PostalCode"), to = Val(s.Element("Recipient"), "PostalCode"), reference = Val(s, "CustomerReference");
            if (kg <= 0 || from == "" || to == "")
                return Soap(Reply("ProcessShipmentReply", "ERROR", "Weight and postal codes are required"));
            string tracking = "7" + Digits("fedex|" + reference + "|" + from + "|" + to + "|" + kg, 11);
            var pdf = Issue("FedEx", tracking, reference, Val(s, "ServiceType"), Price(140, 18, kg, l, w, h, from, to),
                Val(s.Element("Recipient"), "PersonName"), Val(s.Element("Recipient"), "StreetLines"), "CP " + to + "  Peso: " + kg + " kg");
            return Soap(Reply("ProcessShipmentReply", "SUCCESS", "Request was successfully processed.",
                new XElement("CompletedShipmentDetail",
                    new XElement("MasterTrackingId", new XElement("TrackingNumber", tracking)),
                    new XElement("CompletedPackageDetails", new XElement("CompletedPackageDetail",
                        new XElement("Label", new XElement("Parts", new XElement("ShippingDocumentPart", new XElement("Image", Convert.ToBase64String(pdf))))))))));
        });

        // Estafeta label service (createLabel, rpc/encoded): the label and its waybill number in multiRef id2.
        app.MapPost("/estafeta/createlabel/", async (HttpRequest req) =>
        {
            var op = await SoapOperation(req);
            var d = op.Descendants().First(e => e.Name.LocalName == "labelDescriptionList");
            decimal kg = Num(Val(d, "weight"));
            string from = Val(d.Descendants().First(e => e.Name.LocalName == "originInfo"), "zipCode");
            var dest = d.Descendants().First(e => e.Name.LocalName == "destinationInfo");
            string to = Val(dest, "zipCode"), reference = Val(d, "aditionalInfo");
            // Axis puts the reply's objects as multiRef siblings of the response element.
            XElement Multi(string id, params object[] content) => new XElement("multiRef", new XAttribute("id", id), content);
            if (kg <= 0 || from == "" || to == "")
                return Soap(new XElement("createLabelResponse", new XElement("createLabelReturn", new XAttribute("href", "#id0"))),
                                Multi("id0", new XElement("globalResult", new XAttribute("href", "#id1"))),
                                   Multi("id1", new XElement("resultCode", "1"), new XElement("resultDescription", "Peso o codigo postal invalido")));
            string tracking = Digits("estafeta|" + reference + "|" + from + "|" + to + "|" + kg, 10) + "E" + Digits(to + reference, 11);
            var pdf = Issue("Estafeta", tracking, reference, "Terrestre", Price(95, 14, kg, 0, 0, 0, from, to),
                Val(dest, "corporateName"), Val(dest, "address1") + " " + Val(dest, "address2"), "CP " + to + "  Peso: " + kg + " kg", Val(d, "content"));
            return Soap(new XElement("createLabelResponse", new XElement("createLabelReturn", new XAttribute("href", "#id0"))),
                               Multi("id0", new XElement("globalResult", new XAttribute("href", "#id1")), new XElement("labelPDF", Convert.ToBase64String(pdf)),
                                   new XElement("labelResultList", new XAttribute("href", "#id2"))),
                               Multi("id1", new XElement("resultCode", "0"), new XElement("resultDescription", "OK")),
                               Multi("id2", new XElement("resultCode", "0"), new XElement("resultDescription", tracking)));
        });
        // Estafeta rates (FrecuenciaCotizador): one TipoServicio per service, Error 000 when priced.
        app.MapPost("/estafeta/rateservice/", async (HttpRequest req) =>
        {
            var op = await SoapOperation(req);
            decimal kg = Num(Val(op, "Peso")), l = Num(Val(op, "Largo")), w = Num(Val(op, "Ancho")), h = Num(Val(op, "Alto"));
            string from = Val(op.Descendants().First(e => e.Name.LocalName == "datosOrigen"), "string");
            string to = Val(op.Descendants().First(e => e.Name.LocalName == "datosDestino"), "string");
            XNamespace est = "http://www.estafeta.com/";
            var result = new XElement(est + "Respuesta", new XElement(est + "Error", kg > 0 && from != "" && to != "" ? "000" : "010"));
            if (kg > 0 && from != "" && to != "")
                foreach (var (name, baseCost, perKg) in new[] { ("Terrestre", 95m, 14m), ("Dia Siguiente", 160m, 22m) })
                    result.Add(new XElement(est + "TipoServicio", new XElement(est + "DescripcionServicio", name),
                        new XElement(est + "CostoTotal", Price(baseCost, perKg, kg, l, w, h, from, to).ToString(Inv))));
            return Soap(new XElement(est + "FrecuenciaCotizadorResponse", new XElement(est + "FrecuenciaCotizadorResult", result)));
        });

        // Sr. Envios: a shipment is quoted with a rate per provider; a label is made for one of those rates.
        app.MapPost("/skydrop/shipments/", async (HttpRequest req) =>
        {
            // Only the Bearer prefix is checked, so any token passes here, where the real service
            // validates it.
            if (!req.Headers.Authorization.ToString().StartsWith("Bearer ")) return Results.Json(new { errors = "Unauthorized" }, statusCode: 401);
            var b = await Json(req);
            var p = b["parcels"][0];
            decimal kg = Num(p["weight"]), l = Num(p["length"]), w = Num(p["width"]), h = Num(p["height"]);
            string from = (string)b["address_from"]["zip"], to = (string)b["address_to"]["zip"];
            if (kg <= 0 || string.IsNullOrEmpty(from) || string.IsNullOrEmpty(to))
                return Results.Json(new { errors = new { parcels = new[] { "weight and zip codes are required" } } }, statusCode: 422);
            var included = new List<object>();
            foreach (var (provider, service, days, baseCost, perKg) in new[] { ("ESTAFETA", "Terrestre", 4, 90m, 13m), ("PAQUETEXPRESS", "STD", 3, 105m, 15m) })
            {
                long id = Interlocked.Increment(ref nextRate);
                var rate = new Rate(provider, service, Price(baseCost, perKg, kg, l, w, h, from, to), from, to, kg);
                SrEnviosRates[id] = rate;
                included.Add(new { id = id.ToString(), type = "rates", attributes = new { provider, service_level_name = service, days, total_pricing = rate.Price.ToString(Inv), currency_local = "MXN" } });
            }
            return Results.Json(new { data = new { id = Guid.NewGuid().ToString("N"), type = "shipments" }, included });
        });
        app.MapPost("/skydrop/label/", async (HttpRequest req) =>
        {
            var b = await Json(req);
            long rateId = (long)Num(b["rate_id"]);
            if (!SrEnviosRates.TryGetValue(rateId, out var rate))
                return Results.Json(new { data = new { attributes = new { status = "ERROR", error_message = new[] { new { message = "La tarifa " + rateId + " no existe" } } } } });
            string tracking = Digits("srenvios|" + rateId + "|" + rate.Provider + "|" + rate.To, rate.Provider == "ESTAFETA" ? 22 : 12);
            Issue(rate.Provider, tracking, rateId.ToString(), rate.Service, rate.Price, "Sr. Envios", "De CP " + rate.From + " a CP " + rate.To, "Peso: " + rate.Weight + " kg");
            return Results.Json(new
            {
                data = new
                {
                    id = rateId.ToString(), type = "labels",
                    attributes = new { tracking_number = tracking, label_url = Host(req) + "/carriers/labels/" + tracking + ".pdf", tracking_url_provider = Host(req) + "/carriers/labels/" + tracking + ".pdf",
                        rate_id = rateId.ToString(), payload = new { object_dto = "D" + Digits(tracking, 9) } }
                }
            });
        });

        // 99 Minutos: rates for a package (weight in grams), an order for a delivery type, then its label (guide).
        app.MapPost("/99minutos/shipping/rates", async (HttpRequest req) =>
        {
            var b = await Json(req);
            decimal kg = Num(b["weight"]) / 1000, l = Num(b["depth"]), w = Num(b["width"]), h = Num(b["height"]);
            string from = (string)b["origin"]["codePostal"], to = (string)b["destination"]["codePostal"];
            if (kg <= 0) return Results.Json(new { message = new[] { new { error = "weight is required" } } }, statusCode: 400);
            return Results.Json(new
            {
                message = new[] {
                    new { title = "Mismo dia", cost = Price(120, 10, kg, l, w, h, from, to), deliveryType = new { description = "sameDay" } },
                    new { title = "Siguiente dia", cost = Price(80, 8, kg, l, w, h, from, to), deliveryType = new { description = "nextDay" } } }
            });
        });
        app.MapPost("/99minutos/autorization/order", async (HttpRequest req) =>
        {
            var b = await Json(req);
            string type = (string)b["deliveryType"], size = (string)b["packageSize"], to = (string)b["destination"]?["codePostalDestination"];
            if (type != "sameDay" && type != "nextDay" || string.IsNullOrEmpty(size) || string.IsNullOrEmpty(to))
                return Results.Json(new { message = new[] { new { message = "Error: deliveryType, packageSize o codigo postal invalido" } } });
            string key = "99min|" + type + "|" + size + "|" + to + "|" + (string)b["destination"]["receiver"] + "|" + (string)b["notes"];
            long counter = long.Parse("1" + Digits(key, 9));
            Issue("99Minutos", counter.ToString(), (string)b["destination"]["receiver"], type, 0, "Paquete " + size, (string)b["destination"]["addressDestination"]);
            return Results.Json(new { message = new[] { new { message = "Creado", reason = new { counter, trackingid = "99M" + Digits(key, 12), clienid = (string)b["apikey"], created = DateTimeOffset.Now } } } });
        });
        app.MapPost("/99minutos/guide/order", async (HttpRequest req) =>
        {
            var b = await Json(req);
            string counter = b["counter"][0].ToString();
            return Results.Json(new { pdf = Pdfs.TryGetValue(counter, out var pdf) ? "b'" + Convert.ToBase64String(pdf) + "'" : "" });
        });

        // iEnvios: a quote gets a folio; a label is made for the folio of a quote.
        app.MapPost("/ienvios/cotizacion", async (HttpRequest req) =>
        {
            var b = await Json(req);
            var p = b["paquete"];
            decimal kg = Num(p["peso"]), l = Num(p["largo"]), w = Num(p["ancho"]), h = Num(p["alto"]);
            string from = (string)b["origen"]["cp"], to = (string)b["destino"]["cp"];
            if (kg <= 0 || string.IsNullOrEmpty(from) || string.IsNullOrEmpty(to))
                return Results.Json(new { error = true, mensaje = "Peso y codigos postales requeridos" });
            int folio = Interlocked.Increment(ref nextFolio);
            var rate = new Rate("IENVIOS", "Terrestre", Price(100, 12, kg, l, w, h, from, to), from, to, kg);
            IEnviosQuotes[folio] = rate with { Service = (string)b["referencia"] };
            return Results.Json(new { error = false, mensaje = "", data = new { folio, tarifas = new[] { new { servicio = "Terrestre", dias = 4, total = rate.Price } } } });
        });
        app.MapPost("/ienvios/guia", async (HttpRequest req) =>
        {
            var b = await Json(req);
            int folio = (int)Num(b["folio"]);
            if (!IEnviosQuotes.TryGetValue(folio, out var q))
                return Results.Json(new { error = true, mensaje = "El folio " + folio + " no corresponde a una cotizacion" });
            var d = b["destinatario"];
            string tracking = "IE" + Digits("ienvios|" + folio + "|" + (string)d["nombre_completo"] + "|" + (string)d["direccion"]["cp"], 10);
            Issue("iEnvios", tracking, q.Service, "Terrestre", q.Price, (string)d["nombre_completo"], (string)d["direccion"]["calle"] + " " + (string)d["direccion"]["num_ext"],
                "CP " + (string)d["direccion"]["cp"] + "  Peso: " + q.Weight + " kg");
            return Results.Json(new { error = false, mensaje = "Guia generada", data = new { url_pdf = Host(req) + "/carriers/labels/" + tracking + ".pdf", orden = new { folio_orden = tracking } } });
        });

        // RedPack SOAP service: each guide sent comes back with its coverage, quotes or label filled in.
        app.MapPost("/redpack", async (HttpRequest req) =>
        {
            var op = await SoapOperation(req);
            XNamespace ns = "urn:RedpackWS";
            var reply = new XElement(ns + (op.Name.LocalName + "Response"));
            foreach (var g in op.Elements("guias"))
            {
                var r = new XElement("return", g.Elements().Where(e => e.Name.LocalName is not ("cotizaciones" or "resultadoConsumoWS")));
                string from = Val(g.Element("remitente"), "codigoPostal"), to = Val(g.Element("consignatario"), "codigoPostal");
                var p = g.Element("paquetes")?.Elements().FirstOrDefault();
                decimal kg = Num(Val(p, "peso")), l = Num(Val(p, "largo")), w = Num(Val(p, "ancho")), h = Num(Val(p, "alto"));
                (int estatus, string desc) = (1, "Exitoso");
                XElement Cot(int id, string name, decimal tarifa) => new XElement("Cotizacion", new XElement("tarifa", tarifa.ToString(Inv)),
                    new XElement("tipoServicio", new XElement("descripcion", name), new XElement("equivalencia", "DOMICILIO"), new XElement("id", id)));
                if (op.Name.LocalName == "coberturaNacional")
                {
                    // Any two positive zip codes count as covered, with zero tariffs, rather than
                    // being looked up in a coverage area.
                    if (Num(from) <= 0 || Num(to) <= 0) (estatus, desc) = (0, "Sin cobertura");
                    else r.Add(new XElement("cotizaciones", Cot(2, "ECOEXPRESS", 0), Cot(1, "EXPRESS", 0)));
                }
                else if (op.Name.LocalName == "cotizacionNacional")
                {
                    if (kg <= 0) (estatus, desc) = (0, "Peso invalido");
                    else r.Add(new XElement("cotizaciones", Cot(2, "ECOEXPRESS", Price(85, 11, kg, l, w, h, from, to)), Cot(1, "EXPRESS", Price(150, 19, kg, l, w, h, from, to))));
                }
                else
                {
                    string guia = Val(g, "numeroDeGuia");
                    if (Num(guia) <= 0 || p == null) (estatus, desc) = (0, "Numero de guia invalido");
                    else
                    {
                        var pdf = Issue("RedPack", guia, Val(g, "referencia"), "EXPRESS", Price(150, 19, kg, l, w, h, from, to),
                            Val(g.Element("consignatario"), "nombre_Compania"), Val(g.Element("consignatario"), "calle"), "CP " + to + "  Peso: " + kg + " kg");
                        r.Element("paquetes").Elements().First().Add(new XElement("formatoEtiqueta", Convert.ToBase64String(pdf)));
                    }
                }
                r.Add(new XElement("resultadoConsumoWS", new XElement("ResultadoConsumoWS", new XElement("descripcion", desc), new XElement("estatus", estatus))));
                reply.Add(r);
            }
            return Soap(reply);
        });

        // H&U: label and national label, for the user and password of the account.
        foreach (var path in new[] { "/handu/label/", "/handu/nal-label/" })
            app.MapPost(path, async (HttpRequest req) =>
            {
                var b = await Json(req);
                // Any non-empty user and password are accepted; no account is checked as the real
                // service does.
                if (string.IsNullOrEmpty((string)b["Usuario"]) || string.IsNullOrEmpty((string)b["Password"]))
                    return Results.Json(new { ordenes = new[] { new { s_storden = "Acceso denegado" } } });
                var p = b["parameters"][0];
                decimal kg = Num((string)p["peso_real"]);
                string to = (string)p["cp_dest"], from = (string)p["cp"];
                if (kg <= 0 || string.IsNullOrEmpty(to))
                    return Results.Json(new { ordenes = new[] { new { s_storden = "RECHAZADA: peso o codigo postal invalido" } } });
                string tracking = "HU" + Digits("handu|" + path + "|" + (string)p["contenido"] + "|" + (string)p["destinatario"] + "|" + to, 10);
                var pdf = Issue("HandU", tracking, (string)p["contenido"], "Terrestre", Price(110, 12, kg, Num((string)p["largo"]), Num((string)p["ancho"]), Num((string)p["alto"]), from, to),
                    (string)p["destinatario"], (string)p["direc_dest"] + " " + (string)p["num_ext_dest"], "CP " + to + "  Peso: " + kg + " kg");
                return Results.Json(new { ordenes = new[] { new { s_storden = "ACEPTADA", num_guia = tracking } }, pdfbase64 = Convert.ToBase64String(pdf) });
            });
    }
}

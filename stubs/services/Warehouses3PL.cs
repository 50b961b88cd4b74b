// Stands in for the 3PL / dropshipping warehouses the program sends orders to: Almex (SOAP
// requestOutputBean), Brilanex/ONEST (SOAP CREAR_PEDIDO), CTI Group (SOAP InsertarPedidos), CTI CargoWise
// (JSON Order) and Naviplastic (JSON). Each reads the order's lines from the request, rejects an order with
// no line or a line without SKU or quantity, and issues a folio derived from the order; an order sent again
// replaces the earlier one. GET /warehouses3pl/{family}/received lists what each warehouse holds.
using System.Collections.Concurrent;
using System.Text.Json.Nodes;
using System.Xml.Linq;

public static class Warehouses3PL
{
    public record Line(string Sku, int Quantity);
    public record Received(string Order, string Reference, string Tracking, string Carrier, bool HasLabel, List<Line> Lines, string Folio, DateTime Date);

    static readonly ConcurrentDictionary<string, ConcurrentDictionary<string, Received>> Orders = new();

    // Keeps the order when its lines are complete; returns the reason it is refused otherwise.
    static string Take(string family, string order, string reference, string tracking, string carrier, string label, List<Line> lines, out string folio)
    {
        folio = null;
        if (string.IsNullOrEmpty(order)) return "Falta el numero de pedido";
        if (lines.Count == 0) return "El pedido " + order + " no tiene partidas";
        var bad = lines.FirstOrDefault(l => string.IsNullOrEmpty(l.Sku) || l.Quantity <= 0);
        if (bad != null) return "Partida invalida en el pedido " + order + ": sku '" + bad.Sku + "' cantidad " + bad.Quantity;
        folio = family.ToUpperInvariant() + "-" + order + "-" + lines.Sum(l => l.Quantity);
        Orders.GetOrAdd(family, _ => new())[order] = new Received(order, reference, tracking, carrier,
            !string.IsNullOrEmpty(label) && label != "0", lines, folio, DateTime.Now);
        return null;
    }

    static async Task<XDocument> Soap(HttpRequest req) => XDocument.Parse(await new StreamReader(req.Body).ReadToEndAsync());
    static string Val(XContainer x, string name) => x.Descendants().FirstOrDefault(e => e.Name.LocalName == name)?.Value ?? "";
    static IEnumerable<XElement> All(XContainer x, string name) => x.Descendants().Where(e => e.Name.LocalName == name);
    static int Int(string s) => int.TryParse(s, out var n) ? n : 0;
    static IResult Xml(string body) => Results.Text("<?xml version=\"1.0\" encoding=\"utf-8\"?><soap:Envelope xmlns:soap=\"http://schemas.xmlsoap.org/soap/envelope/\"><soap:Body>" + body + "</soap:Body></soap:Envelope>", "text/xml");

    public static void Map(WebApplication app)
    {
        app.MapGet("/warehouses3pl/{family}/received", (string family) =>
            Results.Json(Orders.TryGetValue(family, out var o) ? o.Values.OrderBy(r => r.Date).ToList() : new List<Received>()));

        app.MapPost("/almex", async (HttpRequest req) =>
        {
            var x = await Soap(req);
            var lines = All(x, "partidaList").Select(p => new Line(Val(p, "skuId"), Int(Val(p, "cantidad")))).ToList();
            var label = Val(x, "atributo1") != "" ? Val(x, "atributo1") : Val(x, "guiaPdf");
            var error = Take("almex", Val(x, "idPedido"), "", Val(x, "guia"), Val(x, "claveTransporte"), label, lines, out var folio);
            return Xml("<ns2:responseOutputBean xmlns:ns2=\"http://ws.engine.ck.com/\"><return>" +
                (error == null ? "<codigo>200</codigo><mensaje>Salida registrada</mensaje><folio>" + folio + "</folio>"
                               : "<codigo>400</codigo><mensaje>" + System.Security.SecurityElement.Escape(error) + "</mensaje>") +
                "</return></ns2:responseOutputBean>");
        });

        app.MapPost("/onestmikels", async (HttpRequest req) =>
        {
            var x = await Soap(req);
            var lines = All(x, "detallesPedido").Select(p => new Line(Val(p, "claveProducto"), Int(Val(p, "cantidadSolicitada")))).ToList();
            var reference = Val(x, "doctoReferencia");
            var order = reference.StartsWith("MKZ") ? reference.Substring(3) : reference;
            var error = Take("brilanex", order, reference, Val(x, "anexo2"), Val(x, "anexo1"), Val(x, "etiqueta"), lines, out var folio);
            return Xml("<ns2:CREAR_PEDIDOResponse xmlns:ns2=\"http://servidor.ws.onestapi.onest.com/\"><return>" +
                (error == null ? "<codigoDeError>E-0</codigoDeError><mensaje>Pedido creado</mensaje><folio>" + folio + "</folio>"
                               : "<codigoDeError>E-1</codigoDeError><mensaje>" + System.Security.SecurityElement.Escape(error) + "</mensaje>") +
                "</return></ns2:CREAR_PEDIDOResponse>");
        });

        app.MapPost("/ctigroup", async (HttpRequest req) =>
        {
            var x = await Soap(req);
            var lines = All(x, "Items").Select(p => new Line(Val(p, "sku"), Int(Val(p, "quantity")))).ToList();
            var error = Take("ctigroup", Val(x, "sale_order_id"), "", Val(x, "tracking_number"), Val(x, "carrier"), Val(x, "tracking"), lines, out var folio);
            return Xml("<InsertarPedidosResponse xmlns=\"http://tempuri.org/\"><InsertarPedidosResult>" +
                (error == null ? "<id>1</id><description>Pedido registrado " + folio + "</description>"
                               : "<id>0</id><description>" + System.Security.SecurityElement.Escape(error) + "</description>") +
                "</InsertarPedidosResult></InsertarPedidosResponse>");
        });

        app.MapPost("/CTIService.svc/Order", (JsonObject body) =>
        {
            var lines = (body["items"] as JsonArray ?? new JsonArray())
                .Select(i => new Line((string)i?["SKU"], (int?)i?["Cantidad"] ?? 0)).ToList();
            var error = Take("cargowise", (string)body["sale_order_id"], (string)body["cliente_id"], (string)body["num_guia"], (string)body["carrier"], "", lines, out var folio);
            return Results.Json(error == null ? new { OrderResult = "OK", Folio = folio } : new { OrderResult = "Error: " + error, Folio = "" });
        });

        app.MapPost("/naviplastic", (HttpRequest req, JsonObject body) =>
        {
            if (string.IsNullOrEmpty(req.Headers["customnpl"])) return Results.Json(new { estatus = "Rechazado", mensaje = "Falta la llave customnpl" }, statusCode: 401);
            var lines = (body["partidas"] as JsonArray ?? new JsonArray())
                .Select(i => new Line((string)i?["sku"], (int?)i?["cantidad"] ?? 0)).ToList();
            var error = Take("naviplastic", (string)body["pedido"], "", (string)body["guia"], (string)body["paqueteria"], (string)body["etiqueta"], lines, out var folio);
            return Results.Json(error == null ? new { estatus = "Pendiente", mensaje = "Pedido recibido", folio } : new { estatus = "Rechazado", mensaje = error, folio = "" });
        });
    }
}

// Stands in for the carriers' tracking services: the FedEx bridge (ENDPOINT_FEDEXGETSHIPPINGSTATUS,
// JSON), Estafeta's ExecuteQuery (ENDPOINT_ESTAFETACONSULTAENVIOS, SOAP) and Sr. Envios
// (ENDPOINT_SKYDROPTRACKING, JSON). A shipment is known once a label is issued for it (by Labels.cs or
// Carriers.cs) or once a carrier scan is sent to
// POST /carriers/events {"carrier","tracking_number","status"}; each service answers the last status of
// the shipments it knows and an error for any other.
using System.Collections.Concurrent;
using System.Text.Json.Nodes;
using System.Text.RegularExpressions;

public static class CarrierStatus
{
    record Shipment(string Carrier, string Status, DateTime Date);
    static readonly ConcurrentDictionary<string, Shipment> Shipments = new();

    public static void Register(string carrier, string tracking_number, string status) =>
        Shipments[tracking_number] = new Shipment(carrier, status, DateTime.Now);

    // A label issued by the carriers' label stand-in (Carriers.cs) counts as a shipment whose label was made.
    static Shipment Find(string tracking_number)
    {
        if (tracking_number == null) return null;
        if (Shipments.TryGetValue(tracking_number, out var s)) return s;
        return Carriers.Issued.TryGetValue(tracking_number, out var l) ? new Shipment(l.Carrier, "Etiqueta generada", l.Date) : null;
    }

    public static void Map(WebApplication app)
    {
        app.MapPost("/carriers/events", (JsonObject body) =>
        {
            string carrier = (string)body["carrier"], tracking = (string)body["tracking_number"], status = (string)body["status"];
            if (string.IsNullOrEmpty(tracking) || string.IsNullOrEmpty(status))
                return Results.BadRequest(new { message = "tracking_number y status son obligatorios" });
            Register(carrier ?? Find(tracking)?.Carrier, tracking, status);
            return Results.Json(new { tracking_number = tracking, status }, statusCode: 201);
        });

        app.MapPost("/fedex/shippingstatus", (JsonObject body) =>
        {
            string tracking = (string)body["tracking_number"];
            var s = Find(tracking);
            return s == null
                ? Results.Json(new { error = "1", msg = "Tracking number " + tracking + " not found" })
                : Results.Json(new { error = "0", msg = s.Status, date = s.Date.ToString("yyyy-MM-dd HH:mm:ss") });
        });

        app.MapPost("/estafeta/consultaenvios", async (HttpRequest req) =>
        {
            string xml = await new StreamReader(req.Body).ReadToEndAsync();
            string waybill = Regex.Match(xml, @"<(?:\w+:)?initialWaybill>([^<]*)<").Groups[1].Value;
            var s = Find(waybill);
            string result = s == null
                ? "<errorCode>1</errorCode><errorCodeDescriptionSPA>No se encontro la guia " + waybill + "</errorCodeDescriptionSPA>"
                : "<errorCode>0</errorCode><trackingData><TrackingData><waybill>" + waybill + "</waybill><statusSPA>" + s.Status + "</statusSPA></TrackingData></trackingData>";
            return Results.Text("<soap:Envelope xmlns:soap=\"http://schemas.xmlsoap.org/soap/envelope/\"><soap:Body><ExecuteQueryResponse xmlns=\"http://www.estafeta.com/\"><ExecuteQueryResult>"
                                + result + "</ExecuteQueryResult></ExecuteQueryResponse></soap:Body></soap:Envelope>", "text/xml");
        });

        app.MapPost("/skydrop/tracking", (HttpRequest req, JsonObject body) =>
        {
            if (!req.Headers.Authorization.ToString().StartsWith("Bearer "))
                return Results.Json(new { error = "1", message = "Unauthorized" }, statusCode: 401);
            string tracking = (string)body["tracking_number"];
            var s = Find(tracking);
            if (s == null) return Results.Json(new { error = "1", message = "No se encontro el envio " + tracking }, statusCode: 404);
            return Results.Json(new { error = "0", data = new[] { new { tracking_number = tracking, carrier = (string)body["carrier"] ?? s.Carrier, status = s.Status, updated_at = s.Date } } });
        });
    }
}

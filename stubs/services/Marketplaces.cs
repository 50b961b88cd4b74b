// Stands in for the marketplaces' seller APIs that the program reads order status from and sends
// confirmations to: ClaroShop (order detail), Liverpool and Coppel (Mirakl: tracking, ship, orders),
// MercadoLibre (token, orders, global-selling orders, shipments), Linio (orders), Walmart (token,
// orders) and Elektra (token, orders, start-handling). ClaroShop's label (guiasyanexos) comes from Labels.cs.
// Orders exist once a test or a user registers them with POST /<family>/orders
// {"reference", "status", "substatus", "tracking_number", "shipping_id", "global"}; the tracking numbers
// and states the program sends are kept on them and show in the family's later order reads.
using System.Collections.Concurrent;
using System.Text.Json.Nodes;

public static class Marketplaces
{
    class Order
    {
        public string Reference, Status, Substatus, TrackingNumber, CarrierCode, CarrierName;
        public long ShippingId;
        public bool Global;
        public DateTime Created = DateTime.Now, Updated = DateTime.Now;
    }

    static readonly string[] Families = { "claro", "liverpool", "coppel", "mercadolibre", "linio", "walmart", "elektra" };
    static readonly ConcurrentDictionary<string, Order> Orders = new();
    static readonly ConcurrentDictionary<string, string> Tokens = new();
    static long nextShipment = 43000000000;

    static Order Find(string family, string reference) => Orders.TryGetValue(family + ":" + reference, out var o) ? o : null;

    static IResult NotFound(string reference) =>
        Results.Json(new { message = "Order " + reference + " not found", error = "not_found", status = 404 }, statusCode: 404);

    // OAuth2 client-credentials grant: a token is issued to the client that asks for it and is then required.
    static IResult IssueToken(string family, string clientId)
    {
        if (string.IsNullOrEmpty(clientId))
            return Results.Json(new { error = "invalid_client", error_description = "client_id requerido" }, statusCode: 401);
        var token = family.ToUpperInvariant() + "-" + Guid.NewGuid().ToString("N");
        Tokens[token] = family;
        // The reply announces expires_in 21600 seconds, but the token is kept in Tokens with no
        // expiry time and stays valid for as long as the process runs, whereas a real OAuth2
        // server refuses a token once it has expired.
        return Results.Json(new { access_token = token, token_type = "bearer", expires_in = 21600, scope = "orders", jti = Guid.NewGuid().ToString() });
    }

    static bool Authorized(HttpRequest req, string family, string header = "Authorization")
    {
        var value = req.Headers[header].ToString();
        if (value.StartsWith("Bearer ", StringComparison.OrdinalIgnoreCase)) value = value.Substring(7);
        return Tokens.TryGetValue(value, out var f) && f == family;
    }

    /// <summary>
    /// Only the client id is taken, from Basic auth or from the client_id form field; no client
    /// secret is read or checked, unlike a real client-credentials grant, which rejects an unknown
    /// or wrong secret.
    /// </summary>
    static async Task<string> ClientId(HttpRequest req)
    {
        var basic = req.Headers.Authorization.ToString();
        if (basic.StartsWith("Basic "))
            return System.Text.Encoding.UTF8.GetString(Convert.FromBase64String(basic.Substring(6))).Split(':')[0];
        return req.HasFormContentType ? (await req.ReadFormAsync())["client_id"].ToString() : null;
    }

    public static void Map(WebApplication app)
    {
        foreach (var fam in Families)
        {
            app.MapPost("/" + fam + "/orders", (JsonObject body) =>
            {
                var reference = (string)body["reference"];
                if (string.IsNullOrEmpty(reference) || string.IsNullOrEmpty((string)body["status"]))
                    return Results.BadRequest(new { message = "reference y status son obligatorios" });
                if (fam == "mercadolibre" && !long.TryParse(reference, out _))
                    return Results.BadRequest(new { message = "el id de una orden de MercadoLibre es numerico" });
                var o = new Order
                {
                    Reference = reference, Status = (string)body["status"], Substatus = (string)body["substatus"],
                    TrackingNumber = (string)body["tracking_number"], Global = (bool?)body["global"] ?? false,
                    ShippingId = fam != "mercadolibre" ? 0 : (long?)body["shipping_id"] ?? Interlocked.Increment(ref nextShipment)
                };
                Orders[fam + ":" + reference] = o;
                return Results.Json(new { reference, status = o.Status, shipping_id = o.ShippingId }, statusCode: 201);
            });
        }

        // ClaroShop: signed URL /apicm/v1/{public key}/{sha256}/{timestamp}/pedidos?action=detallepedido&nopedido=
        app.MapGet("/claro/apicm/v1/{key}/{signature}/{date}/pedidos", (string key, string signature, string date, string action, string nopedido) =>
        {
            // Any 64-character signature with a date that parses is accepted, and the key segment
            // is not used at all, so this stub never recomputes or compares the hash as the real
            // signed ClaroShop URL requires.
            if (signature.Length != 64 || !DateTime.TryParse(date, out _))
                return Results.Json(new { error = "firma invalida" }, statusCode: 401);
            if (action != "detallepedido" && action != "guiasyanexos")
                return Results.Json(new { error = "accion no soportada: " + action }, statusCode: 400);
            var o = Find("claro", nopedido);
            if (o == null) return Results.Json(new { error = "pedido no encontrado" }, statusCode: 404);
            if (action == "guiasyanexos") return Results.Json(Labels.ClaroGuia(nopedido, o.CarrierName));
            return Results.Json(new
            {
                estatuspedido = new { estatus = o.Status, fechacolocado = o.Created.ToString("yyyy-MM-dd HH:mm:ss") },
                productos = new[] { new { estatus = o.Status, guia = o.TrackingNumber, claroid = nopedido } }
            });
        });

        // Mirakl (Liverpool, Coppel): OR23 tracking, OR24 ship, OR11 order list.
        foreach (var fam in new[] { "liverpool", "coppel" })
        {
            // None of the Mirakl endpoints mapped here read the Authorization header, so any
            // caller may set tracking, ship or list orders, whereas Mirakl's shop API refuses a
            // call that lacks the shop's API key.
            app.MapPut("/" + fam + "/api/orders/{id}/tracking", (string id, JsonObject body) =>
            {
                var o = Find(fam, id);
                if (o == null) return NotFound(id);
                o.TrackingNumber = (string)body["tracking_number"];
                o.CarrierCode = (string)body["carrier_code"];
                o.CarrierName = (string)body["carrier_name"];
                o.Updated = DateTime.Now;
                return Results.NoContent();
            });
            app.MapPut("/" + fam + "/api/orders/{id}/ship", (string id) =>
            {
                var o = Find(fam, id);
                if (o == null) return NotFound(id);
                if (o.Status != "SHIPPING")
                    return Results.Json(new { message = "The order " + id + " is in state " + o.Status + " and cannot be shipped", status = 400 }, statusCode: 400);
                o.Status = "SHIPPED";
                o.Updated = DateTime.Now;
                return Results.NoContent();
            });
            app.MapGet("/" + fam + "/api/orders", (string order_ids) =>
            {
                var list = order_ids.Split(',').Select(id => Find(fam, id)).Where(o => o != null).Select(o => new
                {
                    order_id = o.Reference, order_state = o.Status, shipping_tracking = o.TrackingNumber,
                    shipping_carrier_code = o.CarrierCode, shipping_company = o.CarrierName, last_updated_date = o.Updated
                }).ToList();
                return Results.Json(new { orders = list, total_count = list.Count });
            });
        }

        // MercadoLibre: token, orders (global-selling ones only through /marketplace/orders), shipments.
        app.MapPost("/mercadolibre/oauth/token", async (HttpRequest req) => IssueToken("mercadolibre", await ClientId(req)));
        IResult MLOrder(HttpRequest req, string id, bool global)
        {
            if (!Authorized(req, "mercadolibre")) return Results.Json(new { message = "invalid access token", error = "unauthorized", status = 401 }, statusCode: 401);
            var o = Find("mercadolibre", id);
            if (o == null || o.Global != global) return NotFound(id);
            // The status sent back is always "paid", whatever status was registered for the order,
            // while MercadoLibre returns the order's own status.
            return Results.Json(new { id = long.Parse(o.Reference), status = "paid", date_created = o.Created, shipping = new { id = o.ShippingId } });
        }
        app.MapGet("/mercadolibre/orders/{id}", (HttpRequest req, string id) => MLOrder(req, id, false));
        app.MapGet("/mercadolibre/marketplace/orders/{id}", (HttpRequest req, string id) => MLOrder(req, id, true));
        app.MapGet("/mercadolibre/shipments/{id}", (HttpRequest req, long id) =>
        {
            if (!Authorized(req, "mercadolibre")) return Results.Json(new { message = "invalid access token", status = 401 }, statusCode: 401);
            var o = Orders.Where(kv => kv.Key.StartsWith("mercadolibre:")).Select(kv => kv.Value).FirstOrDefault(x => x.ShippingId == id);
            if (o == null) return NotFound(id.ToString());
            return Results.Json(new { id, order_id = long.Parse(o.Reference), status = o.Status, substatus = o.Substatus, tracking_number = o.TrackingNumber, last_updated = o.Updated });
        });

        // Linio: order by number, API key in the Authorization header.
        app.MapGet("/linio/orders/{id}", (HttpRequest req, string id) =>
        {
            if (string.IsNullOrEmpty(req.Headers.Authorization)) return Results.Json(new { ErrorMessage = "E001: Parameter Authorization is mandatory" }, statusCode: 401);
            var o = Find("linio", id);
            if (o == null) return Results.Json(new { ErrorMessage = "E016: Invalid Order ID " + id }, statusCode: 404);
            return Results.Json(new { OrderNumber = o.Reference, Statuses = new[] { o.Status }, TrackingCode = o.TrackingNumber, UpdatedAt = o.Updated });
        });

        // Walmart: client-credentials token (Basic auth), order read with the WM_SEC.ACCESS_TOKEN header.
        app.MapPost("/walmart/token", async (HttpRequest req) => IssueToken("walmart", await ClientId(req)));
        app.MapGet("/walmart/orders/{id}", (HttpRequest req, string id) =>
        {
            if (!Authorized(req, "walmart", "WM_SEC.ACCESS_TOKEN")) return Results.Json(new { error = new[] { new { code = "UNAUTHORIZED.GMP_GATEWAY_API", description = "Unauthorized" } } }, statusCode: 401);
            var o = Find("walmart", id);
            if (o == null) return Results.Json(new { error = new[] { new { code = "CONTENT_NOT_FOUND.GMP_ORDER_API", description = "Order " + id + " not found" } } }, statusCode: 404);
            return Results.Json(new { purchaseOrderId = o.Reference, status = o.Status, trackingNumber = o.TrackingNumber, orderDate = o.Created });
        });

        // Elektra (VTEX order management): token, order read, start-handling.
        app.MapPost("/elektra/oauth/token", async (HttpRequest req) => IssueToken("elektra", await ClientId(req)));
        app.MapGet("/elektra/orders/{id}", (HttpRequest req, string id) =>
        {
            if (!Authorized(req, "elektra")) return Results.Json(new { error = "unauthorized" }, statusCode: 401);
            var o = Find("elektra", id);
            if (o == null) return Results.Json(new { error = new { code = "OMS003", message = "Order not found" } }, statusCode: 404);
            return Results.Json(new
            {
                orderId = o.Reference, status = o.Status, statusDescription = o.Status,
                packageAttachment = new { packages = o.TrackingNumber == null ? Array.Empty<object>() : new object[] { new { trackingNumber = o.TrackingNumber } } }
            });
        });
        app.MapPost("/elektra/orders/{id}/start-handling", (HttpRequest req, string id) =>
        {
            if (!Authorized(req, "elektra")) return Results.Json(new { error = "unauthorized" }, statusCode: 401);
            var o = Find("elektra", id);
            if (o == null) return Results.Json(new { error = new { code = "OMS003", message = "Order not found" } }, statusCode: 404);
            if (o.Status != "ready-for-handling") return Results.Json(new { error = new { code = "OMS004", message = "Order is " + o.Status } }, statusCode: 409);
            o.Status = "handling";
            o.Updated = DateTime.Now;
            return Results.NoContent();
        });
    }
}

// Stands in for the CTI CargoWise service (CTIService.svc, JSON over POST): the purchase order receipt
// (Receipt) that the 3PL warehouse is told to expect.
using System.Collections.Concurrent;
using System.Text.Json;

public static class Cti
{
    static readonly ConcurrentQueue<object> Receipts = new();
    static int lastReceipt;

    public static void Map(WebApplication app)
    {
        // A receipt is accepted when it names a purchase order, a container and items with positive
        // quantities; its number is derived from the order and the container.
        app.MapPost("/CTIService.svc/Receipt", async (HttpRequest req) =>
        {
            JsonElement r;
            try { r = await JsonSerializer.DeserializeAsync<JsonElement>(req.Body); }
            catch (JsonException e) { return Results.Text(Answer("0", "Error: JSON no valido " + e.Message), "application/json"); }
            string po = Str(r, "purchase_order_id");
            var containers = r.TryGetProperty("contenedores", out var c) && c.ValueKind == JsonValueKind.Array ? c.EnumerateArray().Select(x => Str(x, "num_contenedor")).ToList() : new List<string>();
            var items = r.TryGetProperty("items", out var i) && i.ValueKind == JsonValueKind.Array
                ? i.EnumerateArray().Select(x => new { sku = Str(x, "SKU"), cantidad = x.TryGetProperty("Cantidad", out var q) && q.TryGetInt32(out var n) ? n : 0 }).ToList()
                : null;
            if (string.IsNullOrEmpty(po) || po == "0") return Results.Text(Answer("0", "Error: falta purchase_order_id"), "application/json");
            if (containers.Count == 0 || containers.Any(string.IsNullOrWhiteSpace)) return Results.Text(Answer("0", "Error: falta num_contenedor"), "application/json");
            if (items == null || items.Count == 0 || items.Any(x => string.IsNullOrEmpty(x.sku) || x.cantidad <= 0))
                return Results.Text(Answer("0", "Error: partidas sin SKU o cantidad"), "application/json");
            string number = $"REC-{po}-{containers[0].ToUpperInvariant()}-{Interlocked.Increment(ref lastReceipt)}";
            Receipts.Enqueue(new { receipt = number, purchase_order_id = po, cliente_id = Str(r, "cliente_id"), carrier = Str(r, "carrier"),
                                   pedimento = Str(r, "pedimento"), contenedores = containers, items, units = items.Sum(x => x.cantidad) });
            return Results.Text(Answer("1", "Recibo registrado " + number), "application/json");
        });
        app.MapGet("/cti/receipts", () => Receipts.ToArray());
    }

    static string Str(JsonElement e, string name) =>
        e.ValueKind == JsonValueKind.Object && e.TryGetProperty(name, out var v) && v.ValueKind != JsonValueKind.Null ? (v.ValueKind == JsonValueKind.String ? v.GetString() : v.GetRawText()) : null;

    static string Answer(string id, string description) => JsonSerializer.Serialize(new { ReceiptResult = new { id, descripcion = description } });
}

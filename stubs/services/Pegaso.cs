// Stands in for Pegaso, the logistics catalogue SOAP service (SERVERParametros) that the product form
// sends each product to through SERVERParametrosPortTypeClient.PRODUCTOS (appSettings
// "SERVERParametros_url"). It keeps the products it is sent, by idProducto, and answers with an
// <Estatus ...> element: EXITO in the reply, or a SOAP fault with the error status in its detail.
using System.Collections.Concurrent;
using System.Security;
using System.Xml.Linq;

public static class Pegaso
{
    public record Producto(int IdProducto, string Descripcion, int ClaveProdServ, string Unidad, string Sku,
        string ClaveUnidad, string Cuenta, string CodigoBarras, string NoIdentificacion, DateTime Fecha);

    private static readonly ConcurrentDictionary<int, Producto> productos = new();
    private static readonly XNamespace Soap = "http://schemas.xmlsoap.org/soap/envelope/";
    // SAT unit codes a product may be registered with.
    private static readonly string[] clavesUnidad = { "H87", "KGM", "LTR", "MTR", "E48", "XBX", "SET" };

    public static void Map(WebApplication app)
    {
        app.MapPost("/pegaso", async (HttpRequest request) =>
        {
            XElement operacion;
            try
            {
                XDocument doc = await XDocument.LoadAsync(request.Body, LoadOptions.None, default);
                operacion = doc.Root.Element(Soap + "Body").Elements().First();
            }
            catch (Exception)
            {
                return Falla("soap:Client", "Solicitud no valida", 100, "ERROR: el mensaje no es un sobre SOAP");
            }
            if (operacion.Name.LocalName != "PRODUCTOS")
                return Falla("soap:Client", "Operacion desconocida", 101, "ERROR: operacion " + operacion.Name.LocalName + " no existe");

            string Valor(string nombre) => operacion.Element(nombre)?.Value ?? "";
            int.TryParse(Valor("idProducto"), out int id);
            int.TryParse(Valor("claveProdServ"), out int clave);
            var p = new Producto(id, Valor("descripcion"), clave, Valor("unidad"), Valor("sku"), Valor("claveUnidad"),
                Valor("cuenta"), Valor("codigoBarras"), Valor("noIdentificacion"), DateTime.Now);

            string error = null;
            if (p.IdProducto <= 0)
                error = "ERROR: idProducto no valido";
            else if (p.ClaveProdServ < 10000000 || p.ClaveProdServ > 99999999)
                error = "ERROR: la clave de producto/servicio " + p.ClaveProdServ + " no es de 8 digitos";
            else if (string.IsNullOrWhiteSpace(p.Sku) || string.IsNullOrWhiteSpace(p.Descripcion))
                error = "ERROR: sku y descripcion son obligatorios";
            else if (!clavesUnidad.Contains(p.ClaveUnidad))
                error = "ERROR: clave de unidad " + p.ClaveUnidad + " no valida";
            else if (productos.Values.Any(o => o.Sku == p.Sku && o.IdProducto != p.IdProducto))
                error = "ERROR: el sku " + p.Sku + " ya esta registrado con otro producto";
            if (error != null)
                return Falla("soap:Client", "Producto rechazado", 200, error);

            bool existia = productos.ContainsKey(p.IdProducto);
            productos[p.IdProducto] = p;
            string estatus = "<Estatus codigo=\"0\">EXITO: producto " + p.IdProducto + (existia ? " actualizado" : " registrado") + "</Estatus>";
            var respuesta = new XElement(Soap + "Envelope", new XAttribute(XNamespace.Xmlns + "soap", Soap),
                new XElement(Soap + "Body",
                    new XElement(XName.Get("PRODUCTOSResponse", "urn:SERVERParametros"),
                        new XElement("return", estatus))));
            return Results.Content(respuesta.ToString(), "text/xml; charset=utf-8");
        });

        // For tests: the products received, by idProducto.
        app.MapGet("/pegaso/productos", () => productos.Values.OrderBy(p => p.IdProducto));
    }

    private static IResult Falla(string codigo, string texto, int codigoEstatus, string estatus)
    {
        string xml = "<soap:Envelope xmlns:soap=\"" + Soap.NamespaceName + "\"><soap:Body><soap:Fault>" +
                     "<faultcode>" + codigo + "</faultcode><faultstring>" + SecurityElement.Escape(texto) + "</faultstring>" +
                     "<detail><Estatus codigo=\"" + codigoEstatus + "\">" + SecurityElement.Escape(estatus) + "</Estatus></detail>" +
                     "</soap:Fault></soap:Body></soap:Envelope>";
        return Results.Content(xml, "text/xml; charset=utf-8", null, 500);
    }
}

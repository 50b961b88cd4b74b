using System.Xml;

namespace MerchantBLLWPF.Modelos
{
    /// <summary>
    /// Client of the logistics parameters service (products catalogue). The endpoint is
    /// appSettings "SERVERParametros_url". The service reports its outcome in an
    /// &lt;Estatus ...&gt; element; a fault comes back as a SoapException whose message holds it.
    /// </summary>
    public class SERVERParametrosPortTypeClient
    {
        private const string Ns = "urn:SERVERParametros";
        private readonly string url;

        public SERVERParametrosPortTypeClient()
        {
            url = ClienteSoap.Url("SERVERParametros");
        }

        /// <summary>
        /// Creates or updates a product. claveProdServ is the 8-digit category, claveUnidad the
        /// unit code (e.g. H87). Returns the text of the reply.
        /// </summary>
        public string PRODUCTOS(int idProducto, string descripcion, int claveProdServ, string unidad, string sku,
            string claveUnidad, string cuenta, string codigoBarras, string noIdentificacion)
        {
            XmlElement respuesta = ClienteSoap.Invoca(url, Ns, "PRODUCTOS",
                ("idProducto", idProducto), ("descripcion", descripcion), ("claveProdServ", claveProdServ),
                ("unidad", unidad), ("sku", sku), ("claveUnidad", claveUnidad), ("cuenta", cuenta),
                ("codigoBarras", codigoBarras), ("noIdentificacion", noIdentificacion));
            return respuesta.InnerText;
        }
    }
}

/*
 * Classes for deserializing an order document with Newtonsoft.Json, rooted at clsPedidoClaro,
 * which holds order status, shipping details, comments and a product list. Property names match
 * the JSON keys as written, except the one mapped by an attribute. Most values, including amounts
 * and dates, stay strings.
 */
using Newtonsoft.Json;
using System.Collections.Generic;

namespace MerchantBLLWPF.Modelos
{
    public class Estatuspedido
    {
        public string estatus { get; set; }
        public string fechacolocado { get; set; }
    }

    public class Datosenvio
    {
        public string entregara { get; set; }
        public string direccion { get; set; }
        public string entrecalles { get; set; }
        public string colonia { get; set; }
        /// <summary>
        /// The JSON key contains a slash, which no C# identifier can, so the attribute binds it to
        /// DelMunicipio.
        /// </summary>
        [JsonProperty("del/municipio")]
        public string DelMunicipio { get; set; }
        public string cp { get; set; }
        public string ciudad { get; set; }
        public string estado { get; set; }
        public string observaciones { get; set; }
    }

    public class Producto
    {
        public string fechaasignacion { get; set; }
        /// <summary>
        /// Typed object, so Json.NET stores a primitive as its CLR value and an object or array as
        /// a JObject or JArray.
        /// </summary>
        public object fechaenvio { get; set; }
        public string producto { get; set; }
        public string importe { get; set; }
        public string envio { get; set; }
        public string estatus { get; set; }
        public string asignado { get; set; }
        public string guia { get; set; }
        public string claroid { get; set; }
        public string idpedidorelacion { get; set; }
        public string skuhijo { get; set; }
        public string sku { get; set; }
    }

    public class clsPedidoClaro
    {
        public Estatuspedido estatuspedido { get; set; }
        public Datosenvio datosenvio { get; set; }
        /// <summary>
        /// A list of object takes each comment in whatever JSON shape it arrives.
        /// </summary>
        public List<object> comentarios { get; set; }
        public List<Producto> productos { get; set; }
        public string versionConfig { get; set; }
        public string versionAPP { get; set; }
        public string tagManagerID { get; set; }
        public string tagManagerIDCS { get; set; }
    }
}

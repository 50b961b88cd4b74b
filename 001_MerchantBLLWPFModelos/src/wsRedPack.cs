using System.Linq;
using System.Xml;
using System.Xml.Serialization;

namespace MerchantBLLWPF.wsRedPack
{
    /// <summary>
    /// Client of the RedPack web service (coverage, quote, label). Each operation sends the PIN,
    /// the user id and the guides, and gets the guides back filled in by the service. The
    /// endpoint is appSettings "wsRedPack_url".
    /// </summary>
    public class RedpackWS
    {
        private const string Ns = "urn:RedpackWS";
        private readonly string url;

        public RedpackWS()
        {
            url = ClienteSoap.Url("wsRedPack");
        }

        /// <summary>
        /// Coverage between the sender's and the recipient's zip codes: each guide comes back with
        /// the services (cotizaciones) offered for it.
        /// </summary>
        public Guia[] coberturaNacional(string PIN, int idUsuario, bool idUsuarioSpecified, Guia[] guias)
        {
            return Llama("coberturaNacional", PIN, idUsuario, idUsuarioSpecified, guias);
        }

        /// <summary>
        /// Quote: each guide comes back with its cotizaciones (service and tarifa) and resultadoConsumoWS.
        /// </summary>
        public Guia[] cotizacionNacional(string PIN, int idUsuario, bool idUsuarioSpecified, Guia[] guias)
        {
            return Llama("cotizacionNacional", PIN, idUsuario, idUsuarioSpecified, guias);
        }

        /// <summary>
        /// Label: each guide comes back with its packages' formatoEtiqueta and resultadoConsumoWS.
        /// </summary>
        public Guia[] documentacion(string PIN, int idUsuario, bool idUsuarioSpecified, Guia[] guias)
        {
            return Llama("documentacion", PIN, idUsuario, idUsuarioSpecified, guias);
        }

        /// <summary>
        /// idUsuario is sent only when idUsuarioSpecified is true. Every element of the reply is
        /// one guide.
        /// </summary>
        private Guia[] Llama(string operacion, string PIN, int idUsuario, bool idUsuarioSpecified, Guia[] guias)
        {
            XmlElement respuesta = ClienteSoap.Invoca(url, Ns, operacion,
                ("PIN", PIN), ("idUsuario", idUsuarioSpecified ? (object)idUsuario : null), ("guias", guias));
            return respuesta.ChildNodes.OfType<XmlElement>().Select(ClienteSoap.Lee<Guia>).ToArray();
        }
    }

    /// <summary>
    /// A shipment. The caller fills sender, recipient, packages and types; the service fills
    /// cotizaciones, resultadoConsumoWS and the packages' label. A value field is sent only when
    /// its ...Specified flag is true.
    /// </summary>
    public class Guia
    {
        public string auxiliar { get; set; }
        public Direccion consignatario { get; set; }
        public Cotizacion[] cotizaciones { get; set; }
        public int flag { get; set; }
        [XmlIgnore]
        public bool flagSpecified { get; set; }
        public string moneda { get; set; }
        /// <summary>
        /// Text, so the guide number can be joined to a message with +.
        /// </summary>
        public string numeroDeGuia { get; set; }
        public Paquete[] paquetes { get; set; }
        public string referencia { get; set; }
        public Direccion remitente { get; set; }
        public ResultadoConsumoWS[] resultadoConsumoWS { get; set; }
        public IdDesc tipoEntrega { get; set; }
        public IdDesc tipoEnvio { get; set; }
        public IdDesc tipoIdentificacion { get; set; }
        public IdDesc tipoServicio { get; set; }
    }

    public class IdDesc
    {
        public string descripcion { get; set; }
        public int id { get; set; }
        [XmlIgnore]
        public bool idSpecified { get; set; }
    }

    public class Direccion
    {
        public string calle { get; set; }
        public string ciudad { get; set; }
        public int codigoPostal { get; set; }
        [XmlIgnore]
        public bool codigoPostalSpecified { get; set; }
        public string colonia_Asentamiento { get; set; }
        public string contacto { get; set; }
        public string email { get; set; }
        public string estado { get; set; }
        public string nombre_Compania { get; set; }
        public string numeroExterior { get; set; }
        public string numeroInterior { get; set; }
        public string pais { get; set; }
        public string referenciaUbicacion { get; set; }
        public Telefono[] telefonos { get; set; }
    }

    public class Telefono
    {
        public string extension { get; set; }
        public string LADA { get; set; }
        public string telefono { get; set; }
    }

    /// <summary>
    /// One package; sizes in cm, weight in kg. formatoEtiqueta is the label the service returns.
    /// </summary>
    public class Paquete
    {
        public float alto { get; set; }
        [XmlIgnore]
        public bool altoSpecified { get; set; }
        public float ancho { get; set; }
        [XmlIgnore]
        public bool anchoSpecified { get; set; }
        public int consecutivo { get; set; }
        [XmlIgnore]
        public bool consecutivoSpecified { get; set; }
        public string descripcion { get; set; }
        public byte[] formatoEtiqueta { get; set; }
        public float largo { get; set; }
        [XmlIgnore]
        public bool largoSpecified { get; set; }
        public float peso { get; set; }
        [XmlIgnore]
        public bool pesoSpecified { get; set; }
    }

    /// <summary>
    /// A service offered for a guide and its price.
    /// </summary>
    public class Cotizacion
    {
        public string tarifa { get; set; }
        public TipoServicio tipoServicio { get; set; }
    }

    /// <summary>
    /// equivalencia names the kind of delivery, e.g. "DOMICILIO".
    /// </summary>
    public class TipoServicio
    {
        public string descripcion { get; set; }
        public string equivalencia { get; set; }
        public int id { get; set; }
    }

    /// <summary>
    /// Outcome of the call for a guide: estatus 1 is success, descripcion explains a failure.
    /// </summary>
    public class ResultadoConsumoWS
    {
        public string descripcion { get; set; }
        public int estatus { get; set; }
    }
}

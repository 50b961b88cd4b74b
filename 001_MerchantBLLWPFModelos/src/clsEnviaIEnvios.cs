namespace MerchantBLLWPF.Modelos
{
    /// <summary>
    /// Label request sent to iEnvios (mdlIEnvios.CreaGuia). Property names match the JSON keys.
    /// </summary>
    public class clsEnviaIEnvios
    {
        public int folio { get; set; }
        public Destinatario destinatario { get; set; }
    }

    public class Destinatario
    {
        public string nombre_completo { get; set; }
        public string correo { get; set; }
        public string celular { get; set; }
        public Direccion direccion { get; set; }
    }

    /// <summary>
    /// The recipient's address in an iEnvios request (not the RedPack wsRedPack.Direccion).
    /// </summary>
    public class Direccion
    {
        public string calle { get; set; }
        public string num_ext { get; set; }
        public string num_int { get; set; }
        public string colonia { get; set; }
        public string cp { get; set; }
        public string comentarios { get; set; }
    }

    /// <summary>
    /// iEnvios answer to a label request: error is false on success, mensaje explains a failure,
    /// data holds the label URL and the order folio used as tracking number.
    /// </summary>
    public class clsRespuestaEnviaIEnvios
    {
        public bool error { get; set; }
        public string mensaje { get; set; }
        public DataRespuestaIEnvios data { get; set; }
    }

    public class DataRespuestaIEnvios
    {
        public string url_pdf { get; set; }
        public OrdenIEnvios orden { get; set; }
    }

    public class OrdenIEnvios
    {
        public string folio_orden { get; set; }
    }
}

using System.Collections.Generic;

namespace MerchantBLLWPF.Modelos
{
    /// <summary>
    /// Sr. Envios answer to a label request. Property names match the JSON keys.
    /// </summary>
    public class clsRespuestaEtiquetaSrEnvios
    {
        public DataEtiquetaSrEnvios data { get; set; }
    }

    public class DataEtiquetaSrEnvios
    {
        public AttributesEtiquetaSrEnvios attributes { get; set; }
    }

    /// <summary>
    /// status is "ERROR" on failure, with the reasons in error_message.
    /// </summary>
    public class AttributesEtiquetaSrEnvios
    {
        public string status { get; set; }
        public string tracking_number { get; set; }
        public string label_url { get; set; }
        public string tracking_url_provider { get; set; }
        public string rate_id { get; set; }
        public PayloadEtiquetaSrEnvios payload { get; set; }
        public List<ErrorMessageSrEnvios> error_message { get; set; }
    }

    public class PayloadEtiquetaSrEnvios
    {
        public string object_dto { get; set; }
    }

    public class ErrorMessageSrEnvios
    {
        public string message { get; set; }
    }
}

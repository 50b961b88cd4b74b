using System;
using System.Collections.Generic;
using Newtonsoft.Json;

namespace MerchantBLLWPF.Modelos
{
    /// <summary>
    /// 99 Minutos answer to an order (label) request: a list of messages, the first one carrying
    /// the status and the order it created.
    /// </summary>
    public class AttributesRespuestaEtiqueta99Minutos
    {
        [JsonProperty("message")]
        public List<Message99Minutos> Message { get; set; }
    }

    public class Message99Minutos
    {
        /// <summary>
        /// The JSON key is "message", the same as the list's, so the name is doubled in C#.
        /// "Creado" when the order was created.
        /// </summary>
        [JsonProperty("message")]
        public string MessageMessage { get; set; }

        [JsonProperty("reason")]
        public Reason99Minutos Reason { get; set; }
    }

    public class Reason99Minutos
    {
        [JsonProperty("counter")]
        public long Counter { get; set; }

        [JsonProperty("trackingid")]
        public string Trackingid { get; set; }

        [JsonProperty("clienid")]
        public string Clienid { get; set; }

        [JsonProperty("created")]
        public DateTimeOffset Created { get; set; }
    }

    /// <summary>
    /// 99 Minutos answer to a label (guide) request: the label as base64 text.
    /// </summary>
    public class AttributesRespuestaEtiquetaPdf99Minutos
    {
        [JsonProperty("pdf")]
        public string Pdf { get; set; }
    }
}

using System.Data;
using System.Net;
using System.Text;
using Newtonsoft.Json;

namespace MerchantBLLWPF.Modelos
{
    /// <summary>
    /// iEnvios client. The service is at m_configuration ENDPOINT_IENVIOS (ending in "/"); a label
    /// is asked for the folio of an earlier quote, with the recipient.
    /// </summary>
    public class mdlIEnvios
    {
        public clsRespuestaEnviaIEnvios CreaGuia(clsEnviaIEnvios envio)
        {
            DataTable dt = new clsConexion().TraeDataTable("SELECT value FROM m_configuration WHERE name = 'ENDPOINT_IENVIOS'",
                new MySqlConnector.MySqlParameter[0], CommandType.Text);
            using (WebClient client = new WebClient { Encoding = Encoding.UTF8 })
            {
                client.Headers[HttpRequestHeader.ContentType] = "application/json";
                string respuesta = client.UploadString(dt.Rows[0][0] + "guia", JsonConvert.SerializeObject(envio));
                return JsonConvert.DeserializeObject<clsRespuestaEnviaIEnvios>(respuesta);
            }
        }
    }
}

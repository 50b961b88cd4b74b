using System;
using System.Configuration;
using System.Data;
using MySqlConnector;
using Newtonsoft.Json;
using RestSharp;

namespace MerchantBLLWPF.Modelos
{
    /// <summary>
    /// MercadoLibre client: session, order and shipment lookups, status update and the label
    /// rework for each carrier.
    /// </summary>
    public class mdlMercadoLibre
    {
        // Bearer token of the session opened by Login; empty until then, so the calls are refused.
        private string access_token = string.Empty;

        /// <summary>
        /// Opens a session: asks the marketplace for an access token (client credentials) and keeps
        /// it for the calls that follow. A failure leaves the token empty.
        /// </summary>
        public void Login()
        {
            try
            {
                var client = new RestClient(ConfigurationManager.AppSettings["MercadoLibreHost"] + "/oauth/token");
                var request = new RestRequest(Method.POST);
                request.AddParameter("grant_type", "client_credentials");
                request.AddParameter("client_id", "YOUR_MERCADOLIBRE_CLIENT_ID");
                request.AddParameter("client_secret", "YOUR_MERCADOLIBRE_CLIENT_SECRET");
                IRestResponse response = client.Execute(request);

                if (response.IsSuccessful)
                    access_token = JsonConvert.DeserializeAnonymousType(response.Content, new { access_token = "" }).access_token;
            }
            catch (Exception ex)
            {
            }
        }

        /// <summary>
        /// Reads the order from the orders resource. Returns null when the marketplace does not
        /// answer it (unknown order, global-selling order, no session) or on any error.
        /// </summary>
        public clsPedidoMercadoLibre GetOrder(string pedido)
        {
            return Consulta<clsPedidoMercadoLibre>("/orders/" + pedido, pedido);
        }

        /// <summary>
        /// Reads the order through the global-selling (marketplace) orders resource; null on failure.
        /// </summary>
        public clsPedidoMercadoLibre2 GetOrder2(string pedido)
        {
            return Consulta<clsPedidoMercadoLibre2>("/marketplace/orders/" + pedido, pedido);
        }

        /// <summary>
        /// Reads the shipment of an order (status, substatus, tracking number); null on failure.
        /// </summary>
        public clsShipmentMercadoLibre GetShipmentInfo(long shipping_id)
        {
            return Consulta<clsShipmentMercadoLibre>("/shipments/" + shipping_id, shipping_id.ToString());
        }

        /// <summary>
        /// Copies the shipment status and substatus onto the local order whose reference is the
        /// marketplace order id. Returns 0 when nothing matched or on any error (e.g. a null order
        /// or shipment).
        /// </summary>
        public int ActualizaEstatus(clsPedidoMercadoLibre pedido, clsShipmentMercadoLibre envio)
        {
            try
            {
                return Actualiza(pedido.id, envio);
            }
            catch (Exception ex)
            {
                return 0;
            }
        }

        /// <summary>
        /// Same as ActualizaEstatus for an order read through GetOrder2.
        /// </summary>
        public int ActualizaEstatus2(clsPedidoMercadoLibre2 pedido, clsShipmentMercadoLibre envio)
        {
            try
            {
                return Actualiza(pedido.id, envio);
            }
            catch (Exception ex)
            {
                return 0;
            }
        }

        private int Actualiza(long id, clsShipmentMercadoLibre envio)
        {
            clsConexion cn = new clsConexion();
            return cn.EjecutaConsulta("UPDATE sale_order_header SET shipping_status = @shipping_status, shipping_substatus = @shipping_substatus WHERE reference_order_number=@reference_order_number",
                new MySqlParameter[] { new MySqlParameter("@shipping_status", envio.status), new MySqlParameter("@shipping_substatus", envio.substatus), new MySqlParameter("@reference_order_number", id.ToString()) }, CommandType.Text);
        }

        /// <summary>
        /// GET on the marketplace with the session token; the request and the answer are recorded
        /// in pcg_request with source "MercadoLibre". Any status other than success gives null.
        /// </summary>
        private T Consulta<T>(string recurso, string pedido) where T : class
        {
            clsConexion _conexion = new clsConexion();
            string url = ConfigurationManager.AppSettings["MercadoLibreHost"] + recurso;
            string respuesta;
            T resultado = null;
            try
            {
                var client = new RestClient(url);
                var request = new RestRequest(Method.GET);
                request.AddHeader("Authorization", "Bearer " + access_token);
                IRestResponse response = client.Execute(request);
                respuesta = response.Content;
                if (response.IsSuccessful)
                    resultado = JsonConvert.DeserializeObject<T>(response.Content);
            }
            catch (Exception ex)
            {
                respuesta = ex.Message;
            }

            _conexion.EjecutaConsulta("INSERT INTO pcg_request (request_str, response_str, purchase_order_id, sale_order_id, date_created, source) VALUES (@request_str, @response_str, @purchase_order_id, NULL, @date_created, @source)",
                new MySqlParameter[] {
                new MySqlParameter("@request_str", url),
                new MySqlParameter("@response_str", respuesta),
                new MySqlParameter("@purchase_order_id", pedido),
                new MySqlParameter("@date_created", DateTime.Now),
                new MySqlParameter("@source", "MercadoLibre") }, CommandType.Text);

            return resultado;
        }

        /// <summary>
        /// Downloads the PDF label of the shipment (shipment_labels, response_type pdf) with the
        /// session token into C:\MerchantExportCBT\guias\&lt;sale_order_id&gt;.pdf and returns it as
        /// base64; "0" when the marketplace refuses it or the answer is not a PDF.
        /// </summary>
        public string GetLabelPDF(string shipping_id, string sale_order_id)
        {
            try
            {
                var client = new RestClient(ConfigurationManager.AppSettings["MercadoLibreHost"] + "/shipment_labels?shipment_ids=" + shipping_id + "&response_type=pdf");
                var request = new RestRequest(Method.GET);
                request.AddHeader("Authorization", "Bearer " + access_token);
                IRestResponse response = client.Execute(request);
                if (!response.IsSuccessful || response.RawBytes.Length < 5 || System.Text.Encoding.ASCII.GetString(response.RawBytes, 0, 5) != "%PDF-")
                    return "0";
                System.IO.Directory.CreateDirectory(@"C:\MerchantExportCBT\guias");
                System.IO.File.WriteAllBytes(@"C:\MerchantExportCBT\guias\" + sale_order_id + ".pdf", response.RawBytes);
                return Convert.ToBase64String(response.RawBytes);
            }
            catch (Exception ex)
            {
                return "0";
            }
        }

        public string ManipulatePdf(string origenBase64, string sale_order_id)
        {
            return EtiquetaPagina.Rehace(origenBase64, sale_order_id);
        }

        public string ManipulatePdf99Min(string origenBase64, string sale_order_id)
        {
            return EtiquetaPagina.Rehace(origenBase64, sale_order_id);
        }

        public string ManipulatePdfDHL(string origenBase64, string sale_order_id)
        {
            return EtiquetaPagina.Rehace(origenBase64, sale_order_id);
        }

        public string ManipulatePdfEstafeta(string origenBase64, string sale_order_id)
        {
            return EtiquetaPagina.Rehace(origenBase64, sale_order_id);
        }

        public string ManipulatePdfEstafeta2(string origenBase64, string sale_order_id)
        {
            return EtiquetaPagina.Rehace(origenBase64, sale_order_id);
        }

        public string ManipulatePdfIENVIOS(string origenBase64, string sale_order_id)
        {
            return EtiquetaPagina.Rehace(origenBase64, sale_order_id);
        }

        public string ManipulatePdfMEL(string origenBase64, string sale_order_id)
        {
            return EtiquetaPagina.Rehace(origenBase64, sale_order_id);
        }

        public string ManipulatePdfPaqueteExpress(string origenBase64, string sale_order_id)
        {
            return EtiquetaPagina.Rehace(origenBase64, sale_order_id);
        }

        public string ManipulatePdfRedPack(string origenBase64, string sale_order_id)
        {
            return EtiquetaPagina.Rehace(origenBase64, sale_order_id);
        }
    }
}

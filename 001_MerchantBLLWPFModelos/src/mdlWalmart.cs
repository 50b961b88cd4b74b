using System;
using System.Data;
using MySqlConnector;
using Newtonsoft.Json;
using RestSharp;

namespace MerchantBLLWPF.Modelos
{
    /// <summary>
    /// Walmart client: session, order lookup, status update and the label rework for each carrier.
    /// </summary>
    public class mdlWalmart
    {
        // Token of the session opened by Login, sent in the WM_SEC.ACCESS_TOKEN header.
        private string access_token = string.Empty;

        /// <summary>
        /// Opens a session: asks the token endpoint (m_configuration ENDPOINT_WM_TOKEN) for an access
        /// token (client credentials in Basic authentication) and keeps it. A failure leaves the token
        /// empty.
        /// </summary>
        public void Login()
        {
            try
            {
                clsConexion _conexion = new clsConexion();
                DataTable table = _conexion.TraeDataTable("SELECT value FROM m_configuration WHERE name = @name", new MySqlParameter[] { new MySqlParameter("@name", "ENDPOINT_WM_TOKEN") }, CommandType.Text);
                var client = new RestClient(table.Rows[0]["value"].ToString());
                var request = new RestRequest(Method.POST);
                request.AddHeader("Authorization", "Basic " + Convert.ToBase64String(System.Text.Encoding.UTF8.GetBytes("YOUR_WALMART_CLIENT_ID:YOUR_WALMART_CLIENT_SECRET")));
                request.AddHeader("WM_SVC.NAME", "Walmart Marketplace");
                request.AddParameter("grant_type", "client_credentials");
                IRestResponse response = client.Execute(request);

                if (response.IsSuccessful)
                    access_token = JsonConvert.DeserializeAnonymousType(response.Content, new { access_token = "" }).access_token;
            }
            catch (Exception ex)
            {
            }
        }

        /// <summary>
        /// Reads the order from the marketplace (m_configuration ENDPOINT_WM_ORDERS + purchase order
        /// id). The request and the answer are recorded in pcg_request with source "Walmart"; any
        /// status other than success gives null.
        /// </summary>
        public clsPedidoWalmart GetOrder(string pedido)
        {
            clsConexion _conexion = new clsConexion();
            string url = string.Empty;
            string respuesta;
            clsPedidoWalmart pedidoResponse = null;
            try
            {
                // The setting is the orders resource and ends with "/".
                url = _conexion.TraeDataTable("SELECT value FROM m_configuration WHERE name = @name", new MySqlParameter[] { new MySqlParameter("@name", "ENDPOINT_WM_ORDERS") }, CommandType.Text).Rows[0]["value"] + pedido;
                var client = new RestClient(url);
                var request = new RestRequest(Method.GET);
                request.AddHeader("WM_SEC.ACCESS_TOKEN", access_token);
                request.AddHeader("WM_SVC.NAME", "Walmart Marketplace");
                IRestResponse response = client.Execute(request);
                respuesta = response.Content;
                if (response.IsSuccessful)
                    pedidoResponse = JsonConvert.DeserializeObject<clsPedidoWalmart>(response.Content);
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
                new MySqlParameter("@source", "Walmart") }, CommandType.Text);

            return pedidoResponse;
        }

        /// <summary>
        /// Copies the order's status onto the local order header.
        /// Returns 0 when nothing matched or on any error, such as a null order.
        /// </summary>
        public int ActualizaEstatus(clsPedidoWalmart pedido, string referencia)
        {
            int rowsAffected = 0;

            try
            {
                clsConexion cn = new clsConexion();
                rowsAffected = cn.EjecutaConsulta("UPDATE sale_order_header SET shipping_status = @shipping_status WHERE reference_order_number=@reference_order_number",
                    new MySqlParameter[] { new MySqlParameter("@shipping_status", pedido.status), new MySqlParameter("@reference_order_number", referencia) }, CommandType.Text);
            }
            catch (Exception ex)
            {
            }

            return rowsAffected;
        }

        public string ManipulatePdf(string origenBase64, string sale_order_id)
        {
            return EtiquetaPagina.Rehace(origenBase64, sale_order_id);
        }

        public string ManipulatePdf99Min(string origenBase64, string sale_order_id)
        {
            return EtiquetaPagina.Rehace(origenBase64, sale_order_id);
        }

        public string ManipulatePdfEstafeta(string origenBase64, string sale_order_id)
        {
            return EtiquetaPagina.Rehace(origenBase64, sale_order_id);
        }

        public string ManipulatePdfRedPack(string origenBase64, string sale_order_id)
        {
            return EtiquetaPagina.Rehace(origenBase64, sale_order_id);
        }

        public string ManipulatePdfWM(string origenBase64, string sale_order_id)
        {
            return EtiquetaPagina.Rehace(origenBase64, sale_order_id);
        }
    }
}

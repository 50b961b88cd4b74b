using System;
using System.Data;
using MySqlConnector;
using Newtonsoft.Json;
using RestSharp;

namespace MerchantBLLWPF.Modelos
{
    /// <summary>
    /// Elektra client: session, order lookup, status update and the label rework for each carrier.
    /// </summary>
    public class mdlElektra
    {
        // Bearer token of the session opened by Login.
        private string access_token = string.Empty;

        /// <summary>
        /// Opens a session: asks the token endpoint (m_configuration ENDPOINT_EK_TOKEN) for an access
        /// token (client credentials) and keeps it. Returns the token, or null when none was issued.
        /// </summary>
        public string Login()
        {
            try
            {
                clsConexion _conexion = new clsConexion();
                DataTable table = _conexion.TraeDataTable("SELECT value FROM m_configuration WHERE name = @name", new MySqlParameter[] { new MySqlParameter("@name", "ENDPOINT_EK_TOKEN") }, CommandType.Text);
                var client = new RestClient(table.Rows[0]["value"].ToString());
                var request = new RestRequest(Method.POST);
                request.AddParameter("grant_type", "client_credentials");
                request.AddParameter("client_id", "YOUR_ELEKTRA_CLIENT_ID");
                request.AddParameter("client_secret", "YOUR_ELEKTRA_CLIENT_SECRET");
                IRestResponse response = client.Execute(request);

                if (!response.IsSuccessful)
                    return null;
                access_token = JsonConvert.DeserializeObject<clsElektra>(response.Content).access_token;
                return access_token;
            }
            catch (Exception ex)
            {
                return null;
            }
        }

        /// <summary>
        /// Reads the order from the marketplace (m_configuration ENDPOINT_EK_ORDERS + order id,
        /// bearer token). The request and the answer are recorded in pcg_request with source
        /// "Elektra"; any status other than success gives null.
        /// </summary>
        public clsPedidoElektra GetOrder(string pedido)
        {
            clsConexion _conexion = new clsConexion();
            string url = string.Empty;
            string respuesta;
            clsPedidoElektra pedidoResponse = null;
            try
            {
                // The setting is the orders resource and ends with "/".
                url = _conexion.TraeDataTable("SELECT value FROM m_configuration WHERE name = @name", new MySqlParameter[] { new MySqlParameter("@name", "ENDPOINT_EK_ORDERS") }, CommandType.Text).Rows[0]["value"] + pedido;
                var client = new RestClient(url);
                var request = new RestRequest(Method.GET);
                request.AddHeader("Authorization", "Bearer " + access_token);
                IRestResponse response = client.Execute(request);
                respuesta = response.Content;
                if (response.IsSuccessful)
                    pedidoResponse = JsonConvert.DeserializeObject<clsPedidoElektra>(response.Content);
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
                new MySqlParameter("@source", "Elektra") }, CommandType.Text);

            return pedidoResponse;
        }

        /// <summary>
        /// Copies the order's status onto the local order header whose reference is the order id.
        /// Returns 0 when nothing matched or on any error, such as a null order.
        /// </summary>
        public int ActualizaEstatus(clsPedidoElektra pedido)
        {
            int rowsAffected = 0;

            try
            {
                clsConexion cn = new clsConexion();
                rowsAffected = cn.EjecutaConsulta("UPDATE sale_order_header SET shipping_status = @shipping_status WHERE reference_order_number=@reference_order_number",
                    new MySqlParameter[] { new MySqlParameter("@shipping_status", pedido.status), new MySqlParameter("@reference_order_number", pedido.orderId) }, CommandType.Text);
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

        public string ManipulatePdfEstafeta(string origenBase64, string sale_order_id)
        {
            return EtiquetaPagina.Rehace(origenBase64, sale_order_id);
        }
    }
}

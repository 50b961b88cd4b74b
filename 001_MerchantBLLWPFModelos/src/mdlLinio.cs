using System;
using System.Data;
using MySqlConnector;
using Newtonsoft.Json;
using RestSharp;

namespace MerchantBLLWPF.Modelos
{
    /// <summary>
    /// Linio client: order lookup, status update and the label rework for each carrier.
    /// </summary>
    public class mdlLinio
    {
        /// <summary>
        /// Reads the order from the marketplace (m_configuration ENDPOINT_LN_ORDERS + order number,
        /// API key in the Authorization header). The request and the answer are recorded in
        /// pcg_request with source "Linio"; any status other than success gives null.
        /// </summary>
        public clsPedidoLinio GetOrder(string pedido)
        {
            clsConexion _conexion = new clsConexion();
            string url = string.Empty;
            string respuesta;
            clsPedidoLinio pedidoResponse = null;
            try
            {
                // The setting is the orders resource and ends with "/".
                url = _conexion.TraeDataTable("SELECT value FROM m_configuration WHERE name = @name", new MySqlParameter[] { new MySqlParameter("@name", "ENDPOINT_LN_ORDERS") }, CommandType.Text).Rows[0]["value"] + pedido;
                var client = new RestClient(url);
                var request = new RestRequest(Method.GET);
                request.AddHeader("Authorization", "YOUR_LINIO_API_KEY");
                IRestResponse response = client.Execute(request);
                respuesta = response.Content;
                if (response.IsSuccessful)
                    pedidoResponse = JsonConvert.DeserializeObject<clsPedidoLinio>(response.Content);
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
                new MySqlParameter("@source", "Linio") }, CommandType.Text);

            return pedidoResponse;
        }

        /// <summary>
        /// Copies the order's current status (the first of Statuses) onto the local order header.
        /// Returns 0 when nothing matched or on any error, such as a null order.
        /// </summary>
        public int ActualizaEstatus(clsPedidoLinio pedido, string referencia)
        {
            int rowsAffected = 0;

            try
            {
                clsConexion cn = new clsConexion();
                rowsAffected = cn.EjecutaConsulta("UPDATE sale_order_header SET shipping_status = @shipping_status WHERE reference_order_number=@reference_order_number",
                    new MySqlParameter[] { new MySqlParameter("@shipping_status", pedido.Statuses[0]), new MySqlParameter("@reference_order_number", referencia) }, CommandType.Text);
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

        public string ManipulateLinio99minutos(string origenBase64, string sale_order_id)
        {
            return EtiquetaPagina.Rehace(origenBase64, sale_order_id);
        }

        public string ManipulatePdfClubPremier(string origenBase64, string sale_order_id)
        {
            return EtiquetaPagina.Rehace(origenBase64, sale_order_id);
        }
    }
}

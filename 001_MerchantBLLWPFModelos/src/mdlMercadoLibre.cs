using System;

namespace MerchantBLLWPF.Modelos
{
    /// <summary>
    /// MercadoLibre client: session, order and shipment lookups, status update and the label
    /// rework for each carrier.
    /// </summary>
    public class mdlMercadoLibre
    {
        public void Login()
        {
            throw new NotImplementedException("mdlMercadoLibre.Login: MercadoLibre session (access token)");
        }

        public clsPedidoMercadoLibre GetOrder(string pedido)
        {
            throw new NotImplementedException("mdlMercadoLibre.GetOrder: MercadoLibre order lookup");
        }

        public clsPedidoMercadoLibre2 GetOrder2(string pedido)
        {
            throw new NotImplementedException("mdlMercadoLibre.GetOrder2: MercadoLibre order lookup (second query)");
        }

        public clsShipmentMercadoLibre GetShipmentInfo(long shipping_id)
        {
            throw new NotImplementedException("mdlMercadoLibre.GetShipmentInfo: MercadoLibre shipment lookup");
        }

        public int ActualizaEstatus(clsPedidoMercadoLibre pedido, clsShipmentMercadoLibre envio)
        {
            throw new NotImplementedException("mdlMercadoLibre.ActualizaEstatus: copy of the MercadoLibre status onto the order");
        }

        public int ActualizaEstatus2(clsPedidoMercadoLibre2 pedido, clsShipmentMercadoLibre envio)
        {
            throw new NotImplementedException("mdlMercadoLibre.ActualizaEstatus2: copy of the MercadoLibre status onto the order");
        }

        public string GetLabelPDF(string shipping_id, string sale_order_id)
        {
            throw new NotImplementedException("mdlMercadoLibre.GetLabelPDF: MercadoLibre label download");
        }

        public string ManipulatePdf(string origenBase64, string sale_order_id)
        {
            throw new NotImplementedException("mdlMercadoLibre.ManipulatePdf: label rework (FedEx)");
        }

        public string ManipulatePdf99Min(string origenBase64, string sale_order_id)
        {
            throw new NotImplementedException("mdlMercadoLibre.ManipulatePdf99Min: label rework (99 Minutos)");
        }

        public string ManipulatePdfDHL(string origenBase64, string sale_order_id)
        {
            throw new NotImplementedException("mdlMercadoLibre.ManipulatePdfDHL: label rework (DHL/FedEx)");
        }

        public string ManipulatePdfEstafeta(string origenBase64, string sale_order_id)
        {
            throw new NotImplementedException("mdlMercadoLibre.ManipulatePdfEstafeta: label rework (Estafeta)");
        }

        public string ManipulatePdfEstafeta2(string origenBase64, string sale_order_id)
        {
            throw new NotImplementedException("mdlMercadoLibre.ManipulatePdfEstafeta2: label rework (Estafeta, stored label)");
        }

        public string ManipulatePdfIENVIOS(string origenBase64, string sale_order_id)
        {
            throw new NotImplementedException("mdlMercadoLibre.ManipulatePdfIENVIOS: label rework (iEnvios)");
        }

        public string ManipulatePdfMEL(string origenBase64, string sale_order_id)
        {
            throw new NotImplementedException("mdlMercadoLibre.ManipulatePdfMEL: label rework (MercadoEnvios)");
        }

        public string ManipulatePdfPaqueteExpress(string origenBase64, string sale_order_id)
        {
            throw new NotImplementedException("mdlMercadoLibre.ManipulatePdfPaqueteExpress: label rework (Paquetexpress)");
        }

        public string ManipulatePdfRedPack(string origenBase64, string sale_order_id)
        {
            throw new NotImplementedException("mdlMercadoLibre.ManipulatePdfRedPack: label rework (RedPack)");
        }
    }
}

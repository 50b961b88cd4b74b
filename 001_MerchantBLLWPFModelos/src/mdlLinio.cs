using System;

namespace MerchantBLLWPF.Modelos
{
    /// <summary>
    /// Linio client: order lookup, status update and the label rework for each carrier.
    /// </summary>
    public class mdlLinio
    {
        public clsPedidoLinio GetOrder(string pedido)
        {
            throw new NotImplementedException("mdlLinio.GetOrder: Linio order lookup");
        }

        public int ActualizaEstatus(clsPedidoLinio pedido, string referencia)
        {
            throw new NotImplementedException("mdlLinio.ActualizaEstatus: copy of the Linio status onto the order");
        }

        public string ManipulatePdf(string origenBase64, string sale_order_id)
        {
            throw new NotImplementedException("mdlLinio.ManipulatePdf: label rework (FedEx)");
        }

        public string ManipulateLinio99minutos(string origenBase64, string sale_order_id)
        {
            throw new NotImplementedException("mdlLinio.ManipulateLinio99minutos: label rework (99 Minutos)");
        }

        public string ManipulatePdfClubPremier(string origenBase64, string sale_order_id)
        {
            throw new NotImplementedException("mdlLinio.ManipulatePdfClubPremier: label rework (Club Premier)");
        }
    }
}

using System;

namespace MerchantBLLWPF.Modelos
{
    /// <summary>
    /// Walmart client: session, order lookup, status update and the label rework for each carrier.
    /// </summary>
    public class mdlWalmart
    {
        public void Login()
        {
            throw new NotImplementedException("mdlWalmart.Login: Walmart session (access token)");
        }

        public clsPedidoWalmart GetOrder(string pedido)
        {
            throw new NotImplementedException("mdlWalmart.GetOrder: Walmart order lookup");
        }

        public int ActualizaEstatus(clsPedidoWalmart pedido, string referencia)
        {
            throw new NotImplementedException("mdlWalmart.ActualizaEstatus: copy of the Walmart status onto the order");
        }

        public string ManipulatePdf(string origenBase64, string sale_order_id)
        {
            throw new NotImplementedException("mdlWalmart.ManipulatePdf: label rework (FedEx)");
        }

        public string ManipulatePdf99Min(string origenBase64, string sale_order_id)
        {
            throw new NotImplementedException("mdlWalmart.ManipulatePdf99Min: label rework (99 Minutos)");
        }

        public string ManipulatePdfEstafeta(string origenBase64, string sale_order_id)
        {
            throw new NotImplementedException("mdlWalmart.ManipulatePdfEstafeta: label rework (Estafeta)");
        }

        public string ManipulatePdfRedPack(string origenBase64, string sale_order_id)
        {
            throw new NotImplementedException("mdlWalmart.ManipulatePdfRedPack: label rework (RedPack)");
        }

        public string ManipulatePdfWM(string origenBase64, string sale_order_id)
        {
            throw new NotImplementedException("mdlWalmart.ManipulatePdfWM: label rework (Walmart)");
        }
    }
}

using System;

namespace MerchantBLLWPF.Modelos
{
    /// <summary>
    /// Elektra client: session, order lookup, status update and the label rework for each carrier.
    /// </summary>
    public class mdlElektra
    {
        public string Login()
        {
            throw new NotImplementedException("mdlElektra.Login: Elektra session (clsElektra token)");
        }

        public clsPedidoElektra GetOrder(string pedido)
        {
            throw new NotImplementedException("mdlElektra.GetOrder: Elektra order lookup");
        }

        public int ActualizaEstatus(clsPedidoElektra pedido)
        {
            throw new NotImplementedException("mdlElektra.ActualizaEstatus: copy of the Elektra status onto the order");
        }

        public string ManipulatePdf(string origenBase64, string sale_order_id)
        {
            throw new NotImplementedException("mdlElektra.ManipulatePdf: label rework (FedEx)");
        }

        public string ManipulatePdfEstafeta(string origenBase64, string sale_order_id)
        {
            throw new NotImplementedException("mdlElektra.ManipulatePdfEstafeta: label rework (Estafeta)");
        }
    }
}

using System;
using System.Data;
using MerchantBLLWPF.wsFedexShip;

namespace MerchantBLLWPF.Modelos
{
    /// <summary>
    /// FedEx ship client: label and waybill (carta porte) for an order, from the warehouse
    /// (info_from), order (info_to) and product (info_product) rows.
    /// </summary>
    public class clsFedex
    {
        /// <summary>
        /// Service type of the last label, stored with it.
        /// </summary>
        public string Tipo { get; private set; }

        public ProcessShipmentReply CreaGuia(DataRow info_from, DataRow info_to, DataRow info_product, string sale_order_id, string purchase_order_id)
        {
            throw new NotImplementedException("clsFedex.CreaGuia: processShipment request to FedEx");
        }

        public bool CreaCartaPorte(DataRow info_from, DataRow info_to, DataRow info_product, string sale_order_id, string purchase_order_id, string tracking_number)
        {
            throw new NotImplementedException("clsFedex.CreaCartaPorte: waybill (carta porte) request to FedEx");
        }
    }
}

using System.Collections.Generic;

namespace MerchantBLLWPF.Modelos
{
    /// <summary>
    /// Root object for a Linio order (mdlLinio.GetOrder).
    /// </summary>
    public class clsPedidoLinio
    {
        public string OrderNumber { get; set; }
        public List<string> Statuses { get; set; }
        public string TrackingCode { get; set; }
    }
}

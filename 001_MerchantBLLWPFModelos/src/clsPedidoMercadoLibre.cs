namespace MerchantBLLWPF.Modelos
{
    /// <summary>
    /// The shipment an order points to, as used in clsPedidoMercadoLibre and clsPedidoMercadoLibre2.
    /// </summary>
    public class ShippingMercadoLibre
    {
        public long id { get; set; }
    }

    /// <summary>
    /// Root object for a marketplace order. Property names match the JSON keys.
    /// </summary>
    public class clsPedidoMercadoLibre
    {
        public long id { get; set; }
        public string status { get; set; }
        public ShippingMercadoLibre shipping { get; set; }
    }

    /// <summary>
    /// The same order as read through the second order query (GetOrder2).
    /// </summary>
    public class clsPedidoMercadoLibre2
    {
        public long id { get; set; }
        public string status { get; set; }
        public ShippingMercadoLibre shipping { get; set; }
    }

    /// <summary>
    /// Root object for a marketplace shipment (GetShipmentInfo).
    /// </summary>
    public class clsShipmentMercadoLibre
    {
        public long id { get; set; }
        public string status { get; set; }
        public string substatus { get; set; }
        public string tracking_number { get; set; }
    }
}

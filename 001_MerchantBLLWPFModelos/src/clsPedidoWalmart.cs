namespace MerchantBLLWPF.Modelos
{
    /// <summary>
    /// Root object for a Walmart order (mdlWalmart.GetOrder).
    /// </summary>
    public class clsPedidoWalmart
    {
        public string purchaseOrderId { get; set; }
        public string status { get; set; }
        public string trackingNumber { get; set; }
    }
}

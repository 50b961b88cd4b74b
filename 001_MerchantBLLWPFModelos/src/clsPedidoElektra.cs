namespace MerchantBLLWPF.Modelos
{
    /// <summary>
    /// Root object for an Elektra order (mdlElektra.GetOrder); the packages use the order classes of
    /// clsVTEX.cs.
    /// </summary>
    public class clsPedidoElektra
    {
        public string orderId { get; set; }
        public string status { get; set; }
        public string statusDescription { get; set; }
        public PackageAttachment packageAttachment { get; set; }
    }
}

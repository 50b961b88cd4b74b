namespace MerchantBLLWPF.Modelos
{
    /// <summary>
    /// Root object for a Walmart order (mdlWalmart.GetOrder).
    /// </summary>
    public class clsPedidoWalmart
    {
    }
}

namespace MerchantBLLWPF.Modelos
{
    /// <summary>
    /// Root object for an Elektra order (mdlElektra.GetOrder).
    /// </summary>
    public class clsPedidoElektra
    {
    }
}

namespace MerchantBLLWPF.Modelos
{
    /// <summary>
    /// Root object for a Linio order (mdlLinio.GetOrder).
    /// </summary>
    public class clsPedidoLinio
    {
    }
}

using System.Windows.Controls;

namespace MerchantBLLWPF.Formas
{
    /// <summary>
    /// Refunds list, hosted by frmListadoReembolsos through an ElementHost. Built in code.
    /// </summary>
    public class ListadoReembolsos : UserControl
    {
        public ListadoReembolsos()
        {
        }
    }
}

using System.Windows.Controls;

namespace MerchantBLLWPF.Formas
{
    /// <summary>
    /// Refunds list, hosted by frmListadoReembolsos through an ElementHost. Nothing in the code says
    /// what it shows, so it is empty.
    /// </summary>
    public class ListadoReembolsos : UserControl
    {
        public ListadoReembolsos()
        {
        }
    }
}

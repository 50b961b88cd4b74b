namespace MerchantBLLWPF.Modelos
{
    /// <summary>
    /// The Claro label answer (pedidos?action=guiasyanexos): guia_embarque holds the label.
    /// </summary>
    public class clsGuiaClaro
    {
        public string guia_embarque { get; set; }
    }
}

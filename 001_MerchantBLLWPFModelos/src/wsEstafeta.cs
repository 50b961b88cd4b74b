namespace MerchantBLLWPF.wsEstafeta
{
    /// <summary>
    /// Client of the Estafeta label service. ModelEstafeta only creates it and sends its request
    /// as its own XML, so it has no operation yet.
    /// </summary>
    public class EstafetaLabelService
    {
    }

    /// <summary>
    /// Account data of a createLabel request.
    /// </summary>
    public class EstafetaLabelRequest
    {
        public string customerNumber { get; set; }
        public string login { get; set; }
        public int paperType { get; set; }
        public string password { get; set; }
        public int quadrant { get; set; }
        public string suscriberId { get; set; }
    }
}

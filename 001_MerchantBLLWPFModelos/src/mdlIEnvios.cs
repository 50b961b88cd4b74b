using System;

namespace MerchantBLLWPF.Modelos
{
    /// <summary>
    /// iEnvios client.
    /// </summary>
    public class mdlIEnvios
    {
        public clsRespuestaEnviaIEnvios CreaGuia(clsEnviaIEnvios envio)
        {
            throw new NotImplementedException("mdlIEnvios.CreaGuia: label request to iEnvios");
        }
    }
}

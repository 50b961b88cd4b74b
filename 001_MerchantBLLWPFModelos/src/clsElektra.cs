/*
 * Holds the fields of a JSON token response: access token, token type, lifetime in expires_in,
 * scope, organization list and jti.
 */
using System.Collections.Generic;

namespace MerchantBLLWPF.Modelos
{
    public class clsElektra
    {
        public string access_token { get; set; }
        public string token_type { get; set; }
        public int expires_in { get; set; }
        public string scope { get; set; }
        public List<string> organization { get; set; }
        public string jti { get; set; }
    }
}

using System;
using System.Net.Http;

namespace ELDABEX.API
{
    /// <summary>
    /// Base of the public-API clients (taxpayer search): calls that need only the client id and
    /// secret, not a taxpayer session.
    /// </summary>
    [Serializable]
    public abstract class ELDABEXPublicAPI : ELDABEXApiClientBase
    {
        protected ELDABEXPublicAPI(string endpoint) : base(endpoint, "")
        {
        }

        protected internal override void BuildHeaders(HttpClient client, string TxnID)
        {
            client.DefaultRequestHeaders.Add(Constants.Headers.client_id, this.ELDABEXConstants.client_id);
            client.DefaultRequestHeaders.Add(Constants.Headers.client_secret, this.ELDABEXConstants.client_secret);
            client.DefaultRequestHeaders.Add("ip-usr", ELDABEXConstants.publicip ?? string.Empty);
            client.DefaultRequestHeaders.Add("txn", TxnID ?? string.Empty);
        }
    }
}

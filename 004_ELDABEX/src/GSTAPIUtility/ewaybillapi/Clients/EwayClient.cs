/*
 * Base for the e-way bill clients. It passes the endpoint path to eWayBillBase and keeps it in
 * _path. When headers are built, it adds the client id, client secret, caller's GSTIN and auth
 * token to the HttpClient's default headers.
 */
using GSTAPIUtility.ewaybillapi.Model;
using System.Net.Http;

namespace GSTAPIUtility.ewaybillapi.Clients
{
    public abstract class EwayClient  : eWayBillBase
    {
        public string _path = "";
        private string _gstin = "";
        private AuthClient _authclient;

        public EwayClient(AuthClient _authclient, string path, string _gstin) : base(path)
        {
            _path = path;
            this._authclient = _authclient;
            this._gstin = _gstin;
        }
       

        protected internal override void BuildHeaders(HttpClient client, string TxnID)
        {
            client.DefaultRequestHeaders.Add(ewaybillConstants.header_client_id, ewaybillConstants.client_id);
            client.DefaultRequestHeaders.Add(ewaybillConstants.header_client_secret, ewaybillConstants.client_secret);
            client.DefaultRequestHeaders.Add(ewaybillConstants.header_Gst_in, this._gstin);
            // The token is read from the AuthClient when headers are built, not in the
            // constructor, so that client must already hold a token by then.
            client.DefaultRequestHeaders.Add(ewaybillConstants.json_label_token, _authclient._AuthToken);
        }
    }
}

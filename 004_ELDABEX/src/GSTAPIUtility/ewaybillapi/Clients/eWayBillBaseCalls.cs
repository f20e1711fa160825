using System.Collections.Generic;
using System.Linq;
using System.Net;
using System.Net.Http;
using System.Threading.Tasks;
using Newtonsoft.Json;

namespace GSTAPIUtility.ewaybillapi.Clients
{
    /// <summary>
    /// The synchronous calls every e-way bill client makes: Getpath/GetURL/GetQueryString set the
    /// query of the next call, Get sends it, Post sends a JSON body to base address plus path.
    /// </summary>
    public abstract partial class eWayBillBase
    {
        /// <summary>Bytes of the last request (the URL and the body).</summary>
        public long PostBytesLength { get { return RequestDataLength; } }

        /// <summary>Bytes of the last reply (the body and the headers).</summary>
        public long GetBytesLength { get { return ResponseDataLength; } }

        /// <summary>Sets url to the path with the given query and returns it.</summary>
        public string Getpath(IDictionary<string, string> parameters)
        {
            this.url = QueryHelper.GetUriPath(this.path, parameters);
            return this.url;
        }

        /// <summary>Sets url back to the bare path and returns it.</summary>
        public string Getpath()
        {
            return Getpath(null);
        }

        /// <summary>The full address of the next call.</summary>
        public string GetURL()
        {
            return QueryHelper.GetFullUri(this);
        }

        public string GetURL(IDictionary<string, string> parameters)
        {
            Getpath(parameters);
            return GetURL();
        }

        public string GetQueryString(IDictionary<string, string> parameters)
        {
            return GetURL(parameters);
        }

        /// <summary>The identity headers this client sends, as JSON.</summary>
        protected string GetCommonPayload()
        {
            using (HttpClient client = new HttpClient())
            {
                BuildHeaders(client, string.Empty);
                return JsonConvert.SerializeObject(client.DefaultRequestHeaders.ToDictionary(h => h.Key, h => h.Value));
            }
        }

        public ApiResult<TOutput> Post<TInput, TOutput>(TInput Params, string TxnID)
        {
            return Task.Run(() => PostAsJsonAsync<TInput, TOutput>(Params, TxnID)).Result;
        }

        /// <summary>GET on the address GetURL shows (the query set by Getpath stays).</summary>
        public ApiResult<TOutput> Get<TOutput>(string TxnID)
        {
            return Task.Run(() => GetAsync<TOutput>(TxnID)).Result;
        }

        public virtual async Task<ApiResult<TOutput>> GetAsync<TOutput>(string TxnID)
        {
            RequestDataLength = 0;
            ResponseDataLength = 0;
            using (var httpClient = GetHttpClient(TxnID))
            {
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls | SecurityProtocolType.Tls11 | SecurityProtocolType.Tls12;
                string address = GetURL();
                using (var response = await httpClient.GetAsync(address))
                {
                    RequestDataLength = address.Length;
                    ResponseDataLength = (response.Content.Headers.ContentLength + response.Headers.ToString().Length) ?? default(long);
                    return BuildResponse<TOutput>(response, httpClient.DefaultRequestHeaders);
                }
            }
        }
    }
}

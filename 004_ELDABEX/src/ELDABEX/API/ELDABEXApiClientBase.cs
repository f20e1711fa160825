/*
 * A derived client sets the query through GetURL, optionally switching the end point as well, and
 * then calls Get, Post or Put. All three go through Send, which reads Url and records the request
 * length. Send then builds a new HttpClient with the derived BuildHeaders, blocks until the reply
 * arrives and fills an ELDABEXResult with the status, the raw text and the deserialized Data.
 * Exceptions raised inside the call end up in the result instead of propagating. The query and the
 * end point stay in place between calls until GetURL replaces them.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Net;
using System.Net.Http;
using System.Text;
using System.Threading.Tasks;
using Newtonsoft.Json;

namespace ELDABEX.API
{
    /// <summary>
    /// The HTTP side of every portal client: the address (setting ELDABEX.base_url, then the end
    /// point, then the query set by GetURL), the headers the derived client adds, and one synchronous
    /// GET, POST or PUT whose JSON reply becomes an ELDABEXResult. The byte counts of the last call
    /// stay readable afterwards, so one instance runs one call at a time.
    /// </summary>
    [Serializable]
    public abstract class ELDABEXApiClientBase
    {
        /// <summary>
        /// Each instance builds its own ELDABEXConstants, so each client gets a fresh random
        /// 32-byte app key from that constructor.
        /// </summary>
        private readonly ELDABEXConstants _constants = new ELDABEXConstants();
        /// <summary>
        /// Every Send reuses this query until GetURL replaces it.
        /// </summary>
        private string _query = string.Empty;

        /// <summary>
        /// Null arguments become empty strings because Url reads _query.Length. The two-minute
        /// timeout is only a starting value that callers may change.
        /// </summary>
        protected ELDABEXApiClientBase(string endpoint, string query)
        {
            Endpoint = endpoint ?? string.Empty;
            _query = query ?? string.Empty;
            RequestTimeout = TimeSpan.FromMinutes(2);
        }

        /// <summary>This client's own values (client id and secret, app key).</summary>
        protected ELDABEXConstants ELDABEXConstants
        {
            get { return _constants; }
        }

        public string Endpoint { get; set; }

        public TimeSpan RequestTimeout { get; set; }

        /// <summary>Characters of the last request (address and body).</summary>
        public long ReqDataLength { get; protected set; }

        /// <summary>Bytes of the last reply (body and headers).</summary>
        public long ResDataLength { get; protected set; }

        public long getRequestDataLength() { return ReqDataLength; }
        public long getResponseDataLength() { return ResDataLength; }
        public long GetRequestLength() { return ReqDataLength; }
        public long GetResponseLength() { return ResDataLength; }

        /// <summary>The address of the next call.</summary>
        public string Url
        {
            // The base_url setting is read again on each access. For example, base "a/", end point
            // "/b" and query "x=1" give "a/b?x=1".
            get { return Combine(ELDABEXSettings.Get("base_url"), Endpoint) + (_query.Length > 0 ? "?" + _query : string.Empty); }
        }

        /// <summary>Sets the query of the next call and returns its address.</summary>
        public string GetURL(IDictionary<string, string> parameters)
        {
            // Null parameters clear the query. Keys and values are escaped and a null value
            // becomes empty, so gstin "A B" with a null ret_period gives
            // "gstin=A%20B&ret_period=".
            _query = parameters == null ? string.Empty
                : string.Join("&", parameters.Select(p => Uri.EscapeDataString(p.Key) + "=" + Uri.EscapeDataString(p.Value ?? string.Empty)));
            return Url;
        }

        /// <summary>Switches to another end point and sets the query of the next call.</summary>
        public string GetURL(string endpoint, IDictionary<string, string> parameters)
        {
            // The new end point also stays in place for later calls.
            Endpoint = endpoint ?? string.Empty;
            return GetURL(parameters);
        }

        /// <summary>
        /// Send calls this once per request on a new HttpClient, so headers added to
        /// DefaultRequestHeaders do not pile up across calls.
        /// </summary>
        protected internal abstract void BuildHeaders(HttpClient client, string TxnID);

        public ELDABEXResult<TOutput> Get<TOutput>(string TxnID)
        {
            return Send<TOutput>(HttpMethod.Get, null, TxnID);
        }

        public ELDABEXResult<TOutput> Post<TInput, TOutput>(TInput body, string TxnID)
        {
            return Send<TOutput>(HttpMethod.Post, JsonConvert.SerializeObject(body), TxnID);
        }

        public ELDABEXResult<TOutput> Put<TInput, TOutput>(TInput body, string TxnID)
        {
            return Send<TOutput>(HttpMethod.Put, JsonConvert.SerializeObject(body), TxnID);
        }

        protected void LogError(string gstin, string message)
        {
            GSTAPIUtility.Log.LogData(gstin, message, GetType().Name);
        }

        protected void LogError(Exception ex, string gstin, string message)
        {
            GSTAPIUtility.Log.LogData(gstin, message + " " + ex, GetType().Name);
        }

        private ELDABEXResult<TOutput> Send<TOutput>(HttpMethod method, string body, string TxnID)
        {
            ELDABEXResult<TOutput> result = new ELDABEXResult<TOutput>();
            string address = Url;
            // The count is in characters, not bytes: a 40-character address with the body "{}"
            // gives 42. Because ResDataLength is reset here, a failed call reports 0 reply bytes.
            ReqDataLength = address.Length + (body == null ? 0 : body.Length);
            ResDataLength = 0;
            result.TxnID = TxnID;
            try
            {
                // ServicePointManager is process-wide, and this setting is applied again on every
                // call.
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls | SecurityProtocolType.Tls11 | SecurityProtocolType.Tls12;
                using (HttpClient client = new HttpClient())
                {
                    client.Timeout = RequestTimeout;
                    BuildHeaders(client, TxnID);
                    using (HttpRequestMessage request = new HttpRequestMessage(method, address))
                    {
                        if (body != null)
                            request.Content = new StringContent(body, Encoding.UTF8, "application/json");
                        // Task.Run with .Result blocks the calling thread, and failures arrive
                        // wrapped in an AggregateException. An error status such as 500 does not
                        // throw; the result carries it instead.
                        using (HttpResponseMessage response = Task.Run(() => client.SendAsync(request)).Result)
                        {
                            string text = Task.Run(() => response.Content.ReadAsStringAsync()).Result;
                            // The Content-Length header is used when present, otherwise the UTF-8
                            // byte count of the text; the length of the reply headers' text is
                            // added. For example, 100 body bytes without Content-Length plus 50
                            // header characters give 150.
                            ResDataLength = (response.Content.Headers.ContentLength ?? Encoding.UTF8.GetByteCount(text)) + response.Headers.ToString().Length;
                            // The same status goes under several names for the different client
                            // generations; a 200 becomes "200", which equals
                            // ELDABEXConstants.API_SUCESS_CODE.
                            int status = (int)response.StatusCode;
                            result.HttpStatus = status;
                            result.error = status;
                            result.status_code = status.ToString();
                            result.ErrorCode = status.ToString();
                            result.Message = response.ReasonPhrase;
                            result.JsonResponse = text;
                            // An empty body leaves Data at its default value. A body that fails to
                            // deserialize throws into the catch below, which keeps HttpStatus but
                            // overwrites ErrorCode.
                            if (!string.IsNullOrEmpty(text))
                            {
                                if (typeof(TOutput) == typeof(string))
                                    result.Data = (TOutput)(object)text;
                                else
                                    result.Data = JsonConvert.DeserializeObject<TOutput>(text);
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // Only one level of AggregateException is unwrapped. ErrorCode becomes the
                // exception type's name, and the log entry has an empty GSTIN and the address as
                // its message.
                Exception inner = ex is AggregateException && ex.InnerException != null ? ex.InnerException : ex;
                result.ErrorCode = inner.GetType().Name;
                result.status_code = result.ErrorCode;
                result.Message = inner.Message;
                result.ErrorMessageDetailed = inner.ToString();
                LogError(inner, string.Empty, address);
            }
            return result;
        }

        private static string Combine(string baseUrl, string endpoint)
        {
            if (string.IsNullOrEmpty(baseUrl))
                return endpoint ?? string.Empty;
            if (string.IsNullOrEmpty(endpoint))
                return baseUrl;
            // Exactly one slash ends up between the two parts. An empty endpoint returns the base
            // unchanged, trailing slash included.
            return baseUrl.TrimEnd('/') + "/" + endpoint.TrimStart('/');
        }
    }
}

/*
 * Wraps HTTP calls to the e-way bill service behind one abstract base that subclasses specialise
 * by supplying a path and the request headers. Setting path rebuilds url from the shared base
 * address, and every request method runs PrepareQueryString() so that QueryHelper turns that into
 * the target address. Each request builds a fresh HttpClient through GetHttpClient, which calls
 * the subclass's BuildHeaders, then sends the call and passes the reply to BuildResponse to form
 * an ApiResult. Along the way each call records rough request and response sizes in instance
 * fields that the public length properties expose.
 */
using GSTAPIUtility.ewaybillapi;
using JsonFormatterPlus;
using Newtonsoft.Json;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Net;
using System.Net.Http;
using System.Text;
using System.Threading.Tasks;

namespace GSTAPIUtility.ewaybillapi.Clients
{
    [Serializable]
    public abstract partial class eWayBillBase
    {
        #region Private Variables
        /// <summary>
        /// These byte-count fields are zeroed at the start of each request method, so they only
        /// describe the latest call; concurrent calls on one instance overwrite each other's
        /// values.
        /// </summary>
        private long _RequestDataLength = 0;
        private long _ResponseDataLength = 0;
        #endregion






        #region Constructor


        /// <summary>
        /// The path is assigned through the property, so its setter runs and url is already built
        /// when the constructor returns.
        /// </summary>
        public eWayBillBase(string path)
        {
            this.path = path;
        }

        #endregion

        #region Public Properties

        public long RequestDataLength
        {
            get
            {
                return _RequestDataLength;
            }
            set
            {
                _RequestDataLength = value;
            }
        }
        public long ResponseDataLength
        {
            get
            {
                return _ResponseDataLength;
            }
            set
            {
                _ResponseDataLength = value;
            }
        }

        private string _path = "";
        public string path {
            get {
                return _path;
            }
            set
            {
                _path = value;
                // Keeps url in step with path; for a path "/p" the url becomes the base address
                // followed directly by "/p", with no separator added.
                this.url = string.Concat(ewaybillConstants.base_url,_path);
            }
        }

        private string _url = "";

        public string url
        {
            get
            {
                return _url;
            }
            set
            {
                _url = value;
            }
        }

        /// <summary>
        /// The request methods reset this to two minutes, so a value set through RequestTimeout is
        /// overwritten by the next request.
        /// </summary>
        private TimeSpan timeout = TimeSpan.FromMinutes(2);

        public TimeSpan RequestTimeout
        {
            get { return timeout; }
            set { timeout = value; }
        }
        #endregion

        #region Private Methods

        /// <summary>
        /// Shapes url from the given path and parameters, then hands this whole instance to
        /// QueryHelper to build the final address, so the result depends on the url just stored.
        /// </summary>
        public string PrepareQueryString(string path, IDictionary<string, string> Params)
        {
            this.url = (QueryHelper.GetUriPath(path, Params));

            return QueryHelper.GetFullUri(this);
        }

        /// <summary>
        /// Unlike the other overloads, this one leaves the url field untouched and builds the
        /// address from base address plus path directly.
        /// </summary>
        public string PrepareQueryString(IDictionary<string, string> Params)
        {
            return QueryHelper.GetFullUri(string.Concat(ewaybillConstants.base_url,this.path), Params);
        }

        public string PrepareQueryStringWithBaseUrl(string BaseUrl, IDictionary<string, string> Params)
        {
            return QueryHelper.GetFullUri(BaseUrl, Params);
        }

        /// <summary>
        /// Every request method calls this, so any url set earlier by the parameterised overload is
        /// replaced by base address plus path before sending.
        /// </summary>
        public string PrepareQueryString()
        {
            this.url = (string.Concat(ewaybillConstants.base_url,this.path));

            return QueryHelper.GetFullUri(this);
        }

        /// <summary>
        /// Builds a new client per call, which the callers dispose through using. BuildHeaders runs
        /// before Accept-Encoding is cleared, so whatever encoding an override adds is replaced by
        /// gzip alone.
        /// </summary>
        protected HttpClient GetHttpClient(string TxnID)
        {
            HttpClient ht = new HttpClient();
            ht.Timeout = timeout;
            BuildHeaders(ht, TxnID);
            ht.DefaultRequestHeaders.AcceptEncoding.Clear();
            ht.DefaultRequestHeaders.AcceptEncoding.Add(new System.Net.Http.Headers.StringWithQualityHeaderValue("gzip"));
            return ht;
        }

        protected internal abstract void BuildHeaders(HttpClient client, string TxnID);

        public virtual async Task<ApiResult<TOutput>> DeleteAsync<TOutput>(string TxnID)
        {
            _RequestDataLength = 0;
            _ResponseDataLength = 0;
            // The reset happens before GetHttpClient, so the new client gets the two-minute
            // timeout.
            timeout = TimeSpan.FromMinutes(2);
            using (var httpClient = GetHttpClient(TxnID))
            {


                // ServicePointManager is process-wide, so this protocol setting also affects every
                // other connection made by the process.
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls | SecurityProtocolType.Tls11 | SecurityProtocolType.Tls12;


                var response = await httpClient.DeleteAsync(PrepareQueryString());
                // The request size is the length of the address string only, since a DELETE here
                // carries no body.
                _RequestDataLength = PrepareQueryString().Length;
                // ContentLength is a nullable long, so adding the header text length stays null
                // when it is missing and the ?? turns that into 0; with ContentLength 120 and 300
                // characters of header text the result is 420.
                _ResponseDataLength = (response.Content.Headers.ContentLength + response.Headers.ToString().Length) ?? default(long);
                // The recorded headers are the client's default request headers, so they include
                // what BuildHeaders set and the gzip Accept-Encoding.
                return BuildResponse<TOutput>(response, httpClient.DefaultRequestHeaders);
            }
        }



        /// <summary>
        /// Status is Success only when the HTTP code is 200, and the failure value otherwise. Data is
        /// filled only when the code is 200; any other reply leaves Data at its default.
        /// </summary>
        protected virtual ApiResult<TOutput> BuildResponse<TOutput>(HttpResponseMessage response, System.Net.Http.Headers.HttpRequestHeaders ReqHeader)
        {
            var apiresult = new ApiResult<TOutput>();

            apiresult.HttpStatusCode = Convert.ToInt32(response.StatusCode);
            
            apiresult.Status = apiresult.HttpStatusCode == (int)HttpStatusCode.OK ? ewaybillConstants.Success : ewaybillConstants.json_label_status_failure;

            if (ReqHeader != null)
                apiresult.ReqHeader = ReqHeader.ToDictionary(x => x.Key, x => x.Value);

            // Any other status, including redirects and 201 or 204, returns an ApiResult without
            // reading the body.
            if (apiresult.HttpStatusCode == (int)HttpStatusCode.OK)
            {
                // Blocks on the read instead of awaiting, because this method is synchronous.
                var resString = response.Content.ReadAsStringAsync().Result;
                if (typeof(TOutput) == typeof(string))
                {
                    // The cast through object is needed to turn a string into the generic TOutput
                    // and is only valid because the branch confirmed TOutput is string.
                    TOutput obj = (TOutput)(object)resString;
                    apiresult.Data = obj;

                }
                else
                {
                    // For a bool TOutput, as used by the non-generic DeleteAsync, the body must be
                    // JSON true or false or deserialization throws.
                    TOutput obj = JsonConvert.DeserializeObject<TOutput>(resString);
                    apiresult.Data = obj; 
                }



            }

            return apiresult;
        }


        public async Task<ApiResult<bool>> DeleteAsync(string TxnID)
        {
            _RequestDataLength = 0;
            _ResponseDataLength = 0;
            timeout = TimeSpan.FromMinutes(2);
            using (var httpClient = GetHttpClient(TxnID))
            {
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls | SecurityProtocolType.Tls11 | SecurityProtocolType.Tls12;


                var response = await httpClient.DeleteAsync(PrepareQueryString());
                _RequestDataLength = PrepareQueryString().Length;
                _ResponseDataLength = (response.Content.Headers.ContentLength + response.Headers.ToString().Length) ?? default(long);
                return BuildResponse<bool>(response, httpClient.DefaultRequestHeaders);
            }
        }

        /// <summary>
        /// Runs the async call on the thread pool and blocks on Result, so the caller waits for the
        /// whole request and any failure arrives wrapped in an AggregateException.
        /// </summary>
        public ApiResult<bool> Delete(string TxnID)
        {
            return Task.Run(() => DeleteAsync(TxnID)).Result;
        }



        public virtual async Task<ApiResult<TOutput>> PostAsXwwwFormUrlEncodedAsync<TInput, TOutput>(TInput Params, string TxnID)
        {
            _RequestDataLength = 0;
            _ResponseDataLength = 0;
            timeout = TimeSpan.FromMinutes(2);

            using (var httpClient = GetHttpClient(TxnID))
            {
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls | SecurityProtocolType.Tls11 | SecurityProtocolType.Tls12;



                // Only a string input goes out as form data, as the single field named "var"; any
                // other type falls through to a JSON body.
                if (typeof(TInput) == typeof(string))
                {
                    var sData = new FormUrlEncodedContent(new List<KeyValuePair<string, string>>
                {
                    new KeyValuePair < string, string > ( "var",(string)(object)Params )
                });

                    using (var response = await httpClient.PostAsync(PrepareQueryString(), sData))
                    {
                        // The size counts the raw string, not its form-encoded form, so escaped
                        // characters make the real body longer than this figure.
                        _RequestDataLength = PrepareQueryString().Length + Params.ToString().Length;
                        _ResponseDataLength = (response.Content.Headers.ContentLength + response.Headers.ToString().Length) ?? default(long);
                        return BuildResponse<TOutput>(response, httpClient.DefaultRequestHeaders);
                    }
                }
                else
                {
                    using (var response = await httpClient.PostAsJsonAsync(PrepareQueryString(), Params))
                    {
                        // The input is serialized a second time only to measure it; for an address
                        // of 60 characters and 200 characters of JSON the recorded request size is
                        // 260.
                        string svalue = JsonConvert.SerializeObject(Params);
                        _RequestDataLength = PrepareQueryString().Length + svalue.Length;
                        _ResponseDataLength = (response.Content.Headers.ContentLength + response.Headers.ToString().Length) ?? default(long);
                        return BuildResponse<TOutput>(response, httpClient.DefaultRequestHeaders);
                    }
                }
            }
        }


        public virtual async Task<ApiResult<TOutput>> PostAsJsonAsync<TInput, TOutput>(TInput Params, string TxnID)
        {
            _RequestDataLength = 0;
            _ResponseDataLength = 0;
            timeout = TimeSpan.FromMinutes(2);
            
            using (var httpClient = GetHttpClient(TxnID))
            {
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls | SecurityProtocolType.Tls11 | SecurityProtocolType.Tls12;

                using (var response = await httpClient.PostAsJsonAsync(PrepareQueryString(), Params))
                {
                    string svalue = JsonConvert.SerializeObject(Params);
                    _RequestDataLength = PrepareQueryString().Length + svalue.Length;
                    _ResponseDataLength = (response.Content.Headers.ContentLength + response.Headers.ToString().Length) ?? default(long);
                    return BuildResponse<TOutput>(response, httpClient.DefaultRequestHeaders);
                }
            }

        }

        public virtual async Task<ApiResult<T1>> PostAsStringAsync<T0, T1>(T0 Params, string TxnID)
        {
            // In this method the fields are reset and the timeout set after the client exists, so
            // the new client keeps whatever timeout was current when it was built.
            using (HttpClient httpClient = GetHttpClient(TxnID))
            {
                _RequestDataLength = 0;
                _ResponseDataLength = 0;
                timeout = TimeSpan.FromMinutes(2);
                

                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls | SecurityProtocolType.Tls11 | SecurityProtocolType.Tls12;

                if (typeof(T0) == typeof(string))
                {


                    // With an empty key, FormUrlEncodedContent writes the body as "=" followed by
                    // the encoded string.
                    var versions = new FormUrlEncodedContent(new List<KeyValuePair<string, string>>
                    {
                        new KeyValuePair<string, string>("", (string)(object)Params),
                    });

                    using (HttpResponseMessage response = await httpClient.PostAsync(PrepareQueryString(), versions))
                    {
                        
                        _RequestDataLength = PrepareQueryString().Length + ((string)(object)Params).Length;
                        _ResponseDataLength = (response.Content.Headers.ContentLength + response.Headers.ToString().Length) ?? default(long);
                        return BuildResponse<T1>(response, httpClient.DefaultRequestHeaders);
                    }

                }
                else
                {


                    using (HttpResponseMessage response = await httpClient.PostAsJsonAsync(PrepareQueryString(), Params))
                    {
                        string sValue = JsonConvert.SerializeObject(Params);
                        _RequestDataLength = PrepareQueryString().Length + sValue.Length;
                        _ResponseDataLength = (response.Content.Headers.ContentLength + response.Headers.ToString().Length) ?? default(long);
                        return BuildResponse<T1>(response, httpClient.DefaultRequestHeaders);
                    }
                }
            }
        }

        /// <summary>
        /// Despite the name, a string input is sent as a raw UTF-8 application/json body rather
        /// than form data, so the caller must pass text that is already JSON.
        /// </summary>
        public virtual async Task<ApiResult<TOutput>> PostAsXwwwFormUrlEncodedAsyncV2<TInput, TOutput>(TInput Params, string TxnID)
        {
            _RequestDataLength = 0;
            _ResponseDataLength = 0;
            timeout = TimeSpan.FromMinutes(2);

            using (var httpClient = GetHttpClient(TxnID))
            {
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls | SecurityProtocolType.Tls11 | SecurityProtocolType.Tls12;

                if (typeof(TInput) == typeof(string))
                {
                    var sContent = new StringContent((string)(object)Params, Encoding.UTF8, "application/json");
                    // The response here is not wrapped in using, so it stays undisposed after
                    // BuildResponse reads it.
                    var response = await httpClient.PostAsync(PrepareQueryString(), sContent);
                    _RequestDataLength = PrepareQueryString().Length + ((string)(object)Params).Length;
                    _ResponseDataLength = (response.Content.Headers.ContentLength + response.Headers.ToString().Length) ?? default(long);
                    return BuildResponse<TOutput>(response, httpClient.DefaultRequestHeaders);
                }
                else
                {
                    var response = await httpClient.PostAsJsonAsync(PrepareQueryString(), Params);
                    string svalue = JsonConvert.SerializeObject(Params);
                    _RequestDataLength = PrepareQueryString().Length + svalue.Length;
                    _ResponseDataLength = (response.Content.Headers.ContentLength + response.Headers.ToString().Length) ?? default(long);
                    return BuildResponse<TOutput>(response, httpClient.DefaultRequestHeaders);
                }
            }
        }

        public virtual async Task<ApiResult<TOutput>> PutAsJsonAsync<TInput, TOutput>(TInput Params, string TxnID)
        {
            _RequestDataLength = 0;
            _ResponseDataLength = 0;
            timeout = TimeSpan.FromMinutes(2);
            
            using (var httpClient = GetHttpClient(TxnID))
            {
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls | SecurityProtocolType.Tls11 | SecurityProtocolType.Tls12;

                // Same size bookkeeping as the POST methods: address length plus serialized JSON
                // length.
                var response = await httpClient.PutAsJsonAsync(PrepareQueryString(), Params);
                string svalue = JsonConvert.SerializeObject(Params);
                _RequestDataLength = PrepareQueryString().Length + svalue.Length;
                _ResponseDataLength = (response.Content.Headers.ContentLength + response.Headers.ToString().Length) ?? default(long);
                return BuildResponse<TOutput>(response, httpClient.DefaultRequestHeaders);
            }
        }

        public virtual async Task<ApiResult<TOutput>> PostAsJsonAsyncOld<TInput, TOutput>(TInput Params, string TxnID)
        {
            _RequestDataLength = 0;
            _ResponseDataLength = 0;
            timeout = TimeSpan.FromMinutes(2);

            using (var httpClient = GetHttpClient(TxnID))
            {
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls | SecurityProtocolType.Tls11 | SecurityProtocolType.Tls12;


                var httpRequest = new HttpRequestMessage(new HttpMethod("POST"), PrepareQueryString());

                // StringContent without a media type is sent as text/plain with UTF-8, not as
                // application/json.
                httpRequest.Content = new StringContent(JsonConvert.SerializeObject(Params));

                var response = await httpClient.SendAsync(httpRequest);
                // Unlike the other methods, the request size here comes from the content's byte
                // length plus the request's own header text, and the address length is not
                // counted.
                _RequestDataLength = (httpRequest.Content.Headers.ContentLength + httpRequest.Headers.ToString().Length) ?? default(long);
                _ResponseDataLength = (response.Content.Headers.ContentLength + response.Headers.ToString().Length) ?? default(long);
                return BuildResponse<TOutput>(response, httpClient.DefaultRequestHeaders);
            }

        }
        #endregion
    }
}

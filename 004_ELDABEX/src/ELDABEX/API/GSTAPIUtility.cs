/*
 * Authenticates a user against a remote API and runs a taxpayer search through a second client,
 * turning each HTTP response into a result object with data, error and status fields. The auth
 * client sends credentials encrypted with a stored auth key. When the response takes the token
 * branch, it keeps the returned token and decrypts the returned key into DecryptedKey. The search
 * client passes the identifier and action as custom headers, then issues a GET. Both read the
 * request and response byte lengths from the base class right after each call.
 */
using System;
using System.Collections.Generic;
using System.Text;
using System.Net.Http;
using System.Net.Http.Headers;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using ELDABEX.API.Returns;
using ELDABEX.API.Auth;

namespace ELDABEX.API
{
    /// <summary>
    /// Note: This class is not thread safe
    /// </summary>
    [Serializable]
    public class ELDABEXPublicAPIAuthClient : ELDABEXApiClientBase, IGSTNAuthProvider
    {
        #region Properties
        public string userid { get; set; }
        public string password { get; set; }
        /// <summary>
        /// Reads and writes userid itself, so setting either Username or userid changes both.
        /// </summary>
        public string Username { get { return userid; } set { this.userid = value; } }
        public string AuthToken { get; set; }

        /// <summary>
        /// Assigned only inside CommonAPIAuthentication, and only when the response carries a
        /// non-null token.
        /// </summary>
        public byte[] DecryptedKey { get; set; }

        /// <summary>
        /// Holds the last token response, assigned only in the status branch of
        /// CommonAPIAuthentication.
        /// </summary>
        private TokenResponseModel token;
        #endregion

        #region "Constructor"
        /// <summary>
        /// Takes password first and userid second, so callers must keep that order.
        /// </summary>
        public ELDABEXPublicAPIAuthClient(string password, string userid) : base(Constants.APIs.AUTH, "")
        {
            this.password = password;
            this.userid = userid;
        }
        #endregion

        /// <summary>
        /// Adds to DefaultRequestHeaders, so the two values stay on the given client for every
        /// later request it sends; TxnID is not used here.
        /// </summary>
        protected internal override void BuildHeaders(HttpClient client, string TxnID)
        {
            client.DefaultRequestHeaders.Add(Constants.Headers.client_id, this.ELDABEXConstants.client_id);
            client.DefaultRequestHeaders.Add(Constants.Headers.client_secret, this.ELDABEXConstants.client_secret);
        }

        public ELDABEXResult<TokenResponseModel> CommonAPIAuthentication(string TxnID, out long ReqDataLength, out long ResDataLength)
        {
	        // Out parameters are zeroed first, then overwritten with the lengths the base class
	        // recorded for the Post.
	        ReqDataLength = 0;
            ResDataLength = 0;
            ELDABEXResult<TokenResponseModel> authresponse = new ELDABEXResult<TokenResponseModel>();
            PublicAPIAuthRequestModel authreqmodel = new PublicAPIAuthRequestModel();
            authreqmodel.UserName = Constants.APIConfig.UserName;
            authreqmodel.password = this.userid;
            // The key field carries password encrypted with AES ECB under EncryptedAuthKey,
            // Base64-encoded, and the txnid field carries that same auth key RSA-encrypted.
            authreqmodel.key = ELDABEXCrypto.Encrypt_AES_ECB_Base64(this.password, this.ELDABEXConstants.EncryptedAuthKey);
            authreqmodel.txnid = ELDABEXCrypto.RSA_Encryption(this.ELDABEXConstants.EncryptedAuthKey);
            authresponse = this.Post<PublicAPIAuthRequestModel, TokenResponseModel>(authreqmodel, TxnID);
            ReqDataLength = this.getRequestDataLength();
            ResDataLength = this.getResponseDataLength();
            // Requires Post to return a non-null data object, because error and status are copied
            // straight from the response body.
            authresponse.error = authresponse.data.error;
            authresponse.error_cd = authresponse.data.status;
            // A token is considered only when the body reports no error.
            if (authresponse.error == null)
            {
	            if (authresponse.data.status.Contains(Constants.Failure))
	            {
		            token = authresponse.data;
		            if (token != null)
		            {
			            if (token.token != null)
			            {
				            AuthToken = token.token;
				            // The returned key is decrypted with the same EncryptedAuthKey used to
				            // encrypt the request.
				            DecryptedKey = ELDABEXCrypto.AES_Decrypt_Token(token.key, this.ELDABEXConstants.EncryptedAuthKey);
			            }

		            }
		            
	            }
            }


            return authresponse;
        }
    }



    public class ELDABEXPublicAPIClient : ELDABEXPublicAPI
    {
        public ELDABEXPublicAPIClient() : base(Constants.APIs.PUBLIC)
        {

        }

        /// <summary>
        /// A callType of 0 queries the regular endpoint and expects a Base64 payload. Any other
        /// value queries SEARCH_TEST and parses the raw body.
        /// </summary>
        public ELDABEXResult<PublicAPI.SearchTaxpayer> SearchTaxpayerAPI(string TxnID, out long ReqDataLength, out long ResDataLength, string sgstin, int callType = 0)
        {
            ELDABEXResult<PublicAPI.SearchTaxpayer> searchResponse = new ELDABEXResult<PublicAPI.SearchTaxpayer>();
            ReqDataLength = 0;
            ResDataLength = 0;
            Dictionary<string, string> customHeaders = new Dictionary<string, string>();
            if (callType == 0)
            {
                customHeaders.Add(ELDABEX.API.Constants.Headers.gstin, sgstin);
                customHeaders.Add(ELDABEX.API.Constants.Headers.action, ELDABEX.API.Constants.Actions.SEARCH_FOR_TAXPAYERS);


                // GetURL is called with the custom headers before Get runs, and Get itself
                // receives only TxnID.
                string URL = this.GetURL(customHeaders);

                ELDABEXResult<ResponseDataInfo> result = base.Get<ResponseDataInfo>(TxnID);
                ReqDataLength = this.getRequestDataLength();
                ResDataLength = this.getResponseDataLength();

                //Determine if there are any failures
                if (result.data != null)
                {
                    // With no status_cd in the body, the status text decides how the response is
                    // mapped.
                    if (result.data.status_cd == null)
                    {
                        if (result.data.status.Contains(Constants.Failure))
                        {
                            // The data field is Base64 text of UTF-8 JSON; for example "e30="
                            // decodes to "{}" before deserializing. The decoded text is kept in
                            // serializedJSON.
                            string serializedJSON = Encoding.UTF8.GetString(Convert.FromBase64String(result.data.data));
                            PublicAPI.SearchTaxpayer searchTaxpayerResponse = JsonConvert.DeserializeObject<PublicAPI.SearchTaxpayer>(serializedJSON);
                            searchResponse.data = searchTaxpayerResponse;
                            searchResponse.serializedJSON = serializedJSON;
                            searchResponse.error = result.error;
                            searchResponse.error_cd = result.data.status;
                        }
                        else if (result.data.status == null)
                        {
                            searchResponse.error = result.error;
                            searchResponse.error_cd = Constants.Undetermined;
                            searchResponse.status_code = Constants.Undetermined;
                        }
                        else if (result.data.status.Contains(Constants.Success))
                        {
                            searchResponse.status_cd = result.data.status_cd;
                            searchResponse.error = result.error;
                            searchResponse.error_cd = result.data.status;
                        }
                    }
                    else
                    {
                        // When status_cd is present it is copied through unchanged and the payload
                        // is not decoded.
                        searchResponse.status_cd = result.data.status_cd;
                        searchResponse.error = result.error;
                        searchResponse.error_cd = result.data.status;
                    }
                }
                else
                {
                    // With no response body, the HTTP-level error, message and status code pass
                    // through, and error_cd becomes Undetermined.
                    searchResponse.error = result.error;
                    searchResponse.error_cd = Constants.Undetermined;
                    searchResponse.errorMessage = result.errorMessage;
                    searchResponse.status_code = result.status_code;
                    this.LogError("", "");
                }
            }
            else
            {
                customHeaders.Add(ELDABEX.API.Constants.Headers.gstin, sgstin);
                customHeaders.Add(ELDABEX.API.Constants.Headers.action, ELDABEX.API.Constants.Actions.SEARCH_FOR_TAXPAYERS);

                string URL = this.GetURL(ELDABEX.API.Constants.APIs.SEARCH_TEST, customHeaders);
                ELDABEXResult<string> result = base.Get<string>(TxnID);
                
                // Only a body whose error equals the HTTP success constant is parsed.
                if (result.error == Constants.HTTP_STATUS_SUCCESS)
                {
                    ResponseDataInfo info = new ResponseDataInfo();
                    // If parsing fails, the error is logged and info stays a fresh empty object,
                    // so its null status_cd leads to the SearchTaxpayer parse below.
                    try
                    {
                        info = JsonConvert.DeserializeObject<ResponseDataInfo>(result.data);
                    }
                    catch (Exception e)
                    {
                        this.LogError(e, "", "");
                    }
                    
                    if (info.status_cd == null)
                    {
                        // The body is parsed directly, without Base64 decoding, and error_cd is
                        // taken from the parsed response.
                        PublicAPI.SearchTaxpayer searchTaxpayerResponse = JsonConvert.DeserializeObject<PublicAPI.SearchTaxpayer>(result.data);
                        searchResponse.data = searchTaxpayerResponse;
                        searchResponse.serializedJSON = result.data;
                        searchResponse.error = result.error;
                        searchResponse.error_cd = searchTaxpayerResponse.error_cd;
                    }
                    else
                    {
                        // A status_cd in the body means error_cd comes from the same parsed
                        // envelope.
                        searchResponse.status_cd = info.status_cd;
                        searchResponse.error = result.error;
                        searchResponse.error_cd = info.error_cd;
                    }
                    
                }
            }
            // On the test path, a non-success error returns the result with only its default
            // values.
            return searchResponse;
        }
    }
}

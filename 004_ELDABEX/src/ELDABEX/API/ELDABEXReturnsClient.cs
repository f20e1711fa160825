using System;
using System.Collections.Generic;
using System.Net.Http;
using System.Text;
using Newtonsoft.Json;

namespace ELDABEX.API
{
    /// <summary>
    /// Base of the return clients (GSTR-1A, 2A, 3, 3B, 6, 8): calls under a taxpayer session for
    /// one GSTIN and return period. Payloads go out as Base64 JSON encrypted with the session key,
    /// with its HMAC; replies come back encrypted with a response key (rek) that the session key
    /// opens.
    /// </summary>
    [Serializable]
    public abstract class ELDABEXReturnsClient : ELDABEXApiClientBase
    {
        protected readonly ELDABEXAuthClient provider;
        protected string gstin;
        protected string ret_period;
        protected string action;

        protected ELDABEXReturnsClient(ELDABEXAuthClient provider, string endpoint, string gstin, string ret_period)
            : base(endpoint, "")
        {
            this.provider = provider;
            this.gstin = gstin;
            this.ret_period = ret_period;
        }

        /// <summary>The decrypted JSON of the last reply.</summary>
        public string LastJson { get; protected set; }

        /// <summary>The decrypted JSON of the last reply as the portal sent it.</summary>
        public string jsonData_Actual { get; protected set; }

        protected internal override void BuildHeaders(HttpClient client, string TxnID)
        {
            client.DefaultRequestHeaders.Add(Constants.Headers.client_id, this.ELDABEXConstants.client_id);
            client.DefaultRequestHeaders.Add(Constants.Headers.client_secret, this.ELDABEXConstants.client_secret);
            client.DefaultRequestHeaders.Add("state-cd", provider.StateCode);
            client.DefaultRequestHeaders.Add("ip-usr", ELDABEXConstants.publicip ?? string.Empty);
            client.DefaultRequestHeaders.Add("txn", TxnID ?? string.Empty);
            client.DefaultRequestHeaders.Add("username", provider.Username ?? string.Empty);
            client.DefaultRequestHeaders.Add("auth-token", provider.AuthToken ?? string.Empty);
            client.DefaultRequestHeaders.Add(Constants.Headers.gstin, gstin ?? string.Empty);
            client.DefaultRequestHeaders.Add("ret_period", ret_period ?? string.Empty);
        }

        public string GetGSTIN()
        {
            return gstin;
        }

        /// <summary>
        /// The payload (a JSON text, or an object written as JSON) in Base64, encrypted with the
        /// session key, with the HMAC of the Base64 text; action is this client's current action.
        /// </summary>
        public UnsignedDataInfo Encrypt<T>(T value)
        {
            string json = value is string ? (string)(object)value : JsonConvert.SerializeObject(value);
            string base64 = Convert.ToBase64String(Encoding.UTF8.GetBytes(json ?? string.Empty));
            byte[] sek = SessionKey();
            UnsignedDataInfo info = new UnsignedDataInfo();
            info.action = action;
            info.data = ELDABEXCrypto.Encrypt_AES_ECB_Base64(base64, sek);
            info.hmac = ELDABEXCrypto.HMAC_SHA256_Base64(base64, sek);
            info.gstin = gstin;
            info.ret_period = ret_period;
            return info;
        }

        /// <summary>The decrypted JSON of a reply; it becomes LastJson.</summary>
        public string DecryptJson(ResponseDataInfo response)
        {
            byte[] rek = ELDABEXCrypto.AES_Decrypt_Token(response.rek, SessionKey());
            byte[] plain = ELDABEXCrypto.AES_Decrypt(Convert.FromBase64String(response.data), rek);
            string json = Encoding.UTF8.GetString(Convert.FromBase64String(Encoding.UTF8.GetString(plain)));
            LastJson = json;
            jsonData_Actual = json;
            return json;
        }

        public T Decrypt<T>(ResponseDataInfo response)
        {
            string json = DecryptJson(response);
            return JsonConvert.DeserializeObject<T>(json);
        }

        /// <summary>A result holding the decrypted data with the status of the call that brought it.</summary>
        public ELDABEXResult<T> BuildResult<T>(ELDABEXResult<ResponseDataInfo> response, T value)
        {
            ELDABEXResult<T> result = new ELDABEXResult<T>();
            result.Data = value;
            result.HttpStatus = response.HttpStatus;
            result.error = response.HttpStatus;
            result.status_code = response.status_code;
            result.ErrorCode = response.ErrorCode;
            result.Message = response.Message;
            result.JsonResponse = response.JsonResponse;
            result.TxnID = response.TxnID;
            result.LastJson = LastJson;
            if (response.Data != null)
            {
                result.StatusCode = response.Data.status_cd;
                result.error_cd = response.Data.error_cd;
            }
            return result;
        }

        public static void AddRequestParameter(Dictionary<string, string> parameters, string name, string value)
        {
            parameters[name] = value;
        }

        /// <summary>Sets the query of the client's next call; returns its address.</summary>
        public static string GetQProperty(ELDABEXApiClientBase client, Dictionary<string, string> parameters)
        {
            return client.GetURL(parameters);
        }

        public string GetSignatureString(Dictionary<string, string> parameters)
        {
            return GetURL(parameters);
        }

        public string GenerateQueryString(Dictionary<string, string> parameters)
        {
            return GetURL(parameters);
        }

        /// <summary>
        /// The DSC signature of the client's PAN (characters 3 to 12 of the GSTIN), made with the
        /// certificate the user picks; empty when none is picked.
        /// </summary>
        public static string GetDSC(ELDABEXReturnsClient client)
        {
            string pan = client.gstin != null && client.gstin.Length >= 12 ? client.gstin.Substring(2, 10) : client.gstin;
            int status;
            string errmsg;
            return GSTAPIUtility.DSCUtility.GetDSCSign(pan, out status, out errmsg);
        }

        private byte[] SessionKey()
        {
            if (provider == null || provider.DecryptedKey == null)
                throw new InvalidOperationException("The portal session has no session key: sign in first.");
            return provider.DecryptedKey;
        }
    }
}

/*
 * Logs in to the e-way bill auth endpoint and keeps the session state that the bill clients reuse.
 * ACCESSTOKEN makes a fresh random app key. It sends the user name, the Base64 password and the
 * Base64 app key through the base class Post. BuildHeaders is the override that adds the client
 * id, client secret and GSTIN headers to the HttpClient. On success the instance holds the auth
 * token, a session key decrypted with the app key, and a six-hour expiry. Each bill client is
 * given this instance and uses DecryptedKey to encrypt requests and decrypt replies.
 */
using System;
using System.Text;
using Newtonsoft.Json;
namespace GSTAPIUtility.ewaybillapi.Clients
{
    using System.Net.Http;
    using GSTAPIUtility.ewaybillapi.Model;

    [Serializable()]
    public partial class AuthClient : eWayBillBase
    {
        /// <summary>
        /// Backing field for IsLogin. It is set to 0 when ACCESSTOKEN starts and to 1 only in its
        /// success branch, so a failed or throwing call leaves it at 0.
        /// </summary>
        private Int32 _IsLogin;

        /// <summary>
        /// Stores credentials for a later ACCESSTOKEN call. With the parameterless constructor they
        /// stay null, and ACCESSTOKEN turns a null user name or password into an empty string
        /// before using it.
        /// </summary>
        public AuthClient(string _userid, string _password, string _GSTIN)
        : base(ewaybillConstants.auth_end_point)
        {
            this.userid = _userid;
            this.password = _password;
            this.GSTIN = _GSTIN;
        }
        public AuthClient()
        : base(ewaybillConstants.auth_end_point)
        {
        }
        public string status { get; set; }
        public string errorCodes { get; set; }
        public string errorDesc { get; set; }
        /// <summary>
        /// Made anew by GenerateSecureKey on each ACCESSTOKEN call and sent in Base64. The same
        /// bytes then decrypt the session key in the reply, so the value from an earlier call
        /// cannot decrypt a later reply.
        /// </summary>
        public Byte[] AppKeyByte
        {
            get;
            set;
        }

        public String AuthToken
        {
            get;
            set;
        }
        /// <summary>
        /// Session key taken from the login reply. It must be set by a successful ACCESSTOKEN
        /// before any bill client encrypts or decrypts with it.
        /// </summary>
        public Byte[] DecryptedKey
        {
            get;
            set;
        }
        public String userid
        {
            get;
            set;
        }
        public String password
        {
            get;
            set;
        }
        public String GSTIN
        {
            get;
            set;
        }

        public Int32 IsLogin
        {
            get { return _IsLogin; }
            set { _IsLogin = value; }
        }
        /// <summary>
        /// Set on login to local time plus 360 minutes, and kept both as a DateTime and as the
        /// number DateTimeToLong makes of it. Example: a login at 10:00 expires at 16:00.
        /// </summary>
        public Int64 LoginExpireTimeNum { get; set; }
        public DateTime LoginExpireTimeDate { get; set; }
        public AuthenticationResponse AuthResp { get; set; }
        /// <summary>
        /// Adds to DefaultRequestHeaders, so the three headers go on every request this HttpClient
        /// sends.
        /// </summary>
        protected internal override void BuildHeaders(HttpClient client, string TxnID)
        {
            client.DefaultRequestHeaders.Add(ewaybillConstants.header_client_id,ewaybillConstants.client_id);
            client.DefaultRequestHeaders.Add(ewaybillConstants.header_client_secret,ewaybillConstants.client_secret);
            client.DefaultRequestHeaders.Add(ewaybillConstants.header_Gst_in,this.GSTIN);
        }

        /// <summary>
        /// The out parameters take the sizes from PostBytesLength and GetBytesLength, and stay 0 if
        /// Post throws. AuthResp is reset first so a failed call does not show a previous login's
        /// reply.
        /// </summary>
        public ApiResult<AuthenticationResponse> ACCESSTOKEN(string TxnID, out  Int64 ReqDataLength, out Int64 ResDataLength)
        {
            ReqDataLength = 0; ResDataLength = 0; 
            this.IsLogin = 0;
            this.AuthResp = new AuthenticationResponse();
            ApiResult<AuthenticationResponse> Result = new ApiResult<AuthenticationResponse>();
            this.AppKeyByte = UtilityCryptography.GenerateSecureKey();
            // The password is sent as Base64 of its UTF-8 bytes, not encrypted.
            Byte[] PasswordBytes = Encoding.UTF8.GetBytes(UtilityModule.ToStringOrEmpty(this.password));
            AuthenticationRequest user = new AuthenticationRequest(); 
            user.action = ewaybillConstants.action_AccessToken;
            user.username = UtilityModule.ValidateAlphaNumeric(UtilityModule.ToStringOrEmpty(this.userid));
            user.password = UtilityModule.ByteToBase64String(PasswordBytes);
            user.app_key = UtilityModule.ByteToBase64String(this.AppKeyByte);
            string URL = this.GetURL();

            try
            {
                Result = this.Post<AuthenticationRequest, AuthenticationResponse>(user, TxnID);
                ReqDataLength = this.PostBytesLength;
                ResDataLength = this.GetBytesLength;

                // With a null ResObj neither branch runs, and Result is returned as Post gave it.
                if (Result.ResObj != null)
                {
                    if (Result.ResObj.Status == Consts.num_one)
                    {
                        this.status = Consts.num_one;
                        Result.StatusCd = Consts.num_one;
                        this.AuthResp = Result.ResObj;
                        this.IsLogin = 1;
                        this.AuthToken = Result.ResObj.AuthToken;
                        // Data holds the session key encrypted with the app key made above, so
                        // only this call's AppKeyByte can decrypt it.
                        this.DecryptedKey = UtilityCryptography.AESDecryption(Result.ResObj.Data, this.AppKeyByte);
                        this.LoginExpireTimeDate = DateTime.Now.AddMinutes(360);
                        this.LoginExpireTimeNum = UtilityModule.DateTimeToLong(this.LoginExpireTimeDate);
                    }
                    else
                    {
                        this.status = Consts.num_Zero;
                        // The decrypted ErrorDetails is parsed into a new ApiResult that replaces
                        // Result, so fields Post had filled are dropped. MessageCode then has
                        // Consts.num_one appended as text, and ErrorMessage becomes the generic
                        // cnerror_genrate.
                        Result = JsonConvert.DeserializeObject <ApiResult<AuthenticationResponse>>(UtilityModule.Decrypt(Result.ResObj.ErrorDetails));
                        Result.StatusCd = Consts.num_Zero;
                        Result.MessageCode = Result.MessageCode + Consts.num_one;
                        this.IsLogin = 0;
                        Result.ErrorMessage = ewaybillConstants.cnerror_genrate;
                    }
                }
            }
            catch (Exception ex)
            {
                // Any exception thrown here, including one from decrypting or parsing in the
                // failure branch, is kept in full in both errorDesc and ErrorMessage.
                this.status = Consts.num_Zero;
                this.errorDesc = ex.ToString();
                Result.StatusCd = Consts.num_Zero;
                Result.ErrorMessage = ex.ToString();
                Result.Status = ewaybillConstants.json_label_status_failure;
            }
            return Result;
        }
    }
}

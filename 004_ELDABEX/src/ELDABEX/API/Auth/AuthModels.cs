/*
 * Data shapes for the OTP and token exchange. OTPRequestModel holds action, app_key and username,
 * and the token, refresh and password request models inherit those three and each add one string:
 * otp, auth_token or password. On the reply side, OTPResponseModel carries status_cd plus an error
 * field, and TokenResponseModel extends it with auth_token, expiry and sek. RegisterDSCModel
 * stands apart as a data and sign pair.
 */
using System;


namespace ELDABEX.API.Auth
{
    /// <summary>
    /// Model with properties to genearate GET OTP Service
    /// </summary>
    public class OTPRequestModel
    {
        public OTPRequestModel()
        {
        }

        private string _action;
        public string action { get { return _action; } set { _action = value; } }

        private string _app_key;
        public string app_key { get { return _app_key; } set { _app_key = value; } }

        private string _username;
        public string username { get { return _username; } set { _username = value; } }
    }

    /// <summary>
    /// Model with properties to genearate AUTH Service
    /// </summary>
    public class TokenRequestModel : OTPRequestModel
    {
        public TokenRequestModel()
        {
        }
        /// <summary>
        /// The private field more backs otp; RegisterDSCModel has its own private field of the same
        /// name backing data, and the two are unrelated.
        /// </summary>
        private string more;
        public string otp { get { return more; } set { more = value; } }

    }

    public partial class PublicAPIAuthRequestModel : OTPRequestModel
    {
        public PublicAPIAuthRequestModel()
        {
        }

        private string _Password;
        public string password { get { return _Password; } set { _Password = value; } }
    }

    /// <summary>
    /// Response model for GET OTP
    /// </summary>
    [Serializable]
    public class OTPResponseModel
    {
        public OTPResponseModel()
        {
        }

        public string status_cd { get; set; }
        /// <summary>
        /// error is a public field rather than a property, unlike status_cd, so code that reflects
        /// only over properties will not see it.
        /// </summary>
        public ErrorMsgInfo error;
    }

    [Serializable]
    public partial class TokenResponseModel : OTPResponseModel
    {
        public TokenResponseModel()
        {

        }

        public string auth_token { get; set; }

        /// <summary>
        /// expiry is a non-nullable int, so if it is never set it reads as 0.
        /// </summary>
        public int expiry { get; set; }

        public string sek { get; set; }
    }

    /// <summary>
    /// Model with properties to genearate Token Refersh
    /// </summary>
    public class TokenRefreshModel : OTPRequestModel
    {
        public TokenRefreshModel()
        {
        }

        private string authtoken;
        public string auth_token { get { return authtoken; } set { authtoken = value; } }
    }

    /// <summary>
    /// Model with properties to genearate DCS
    /// </summary>
    public class RegisterDSCModel
    {
        public RegisterDSCModel()
        {

        }

        private string more;
        public string data { get { return more; } set { more = value; } }
        private string _sign;
        public string sign { get { return _sign; } set { _sign = value; } }
    }
}

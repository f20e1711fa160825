using System.Security.Cryptography;

namespace ELDABEX.API
{
    /// <summary>
    /// Names and values of the return clients. End points (GSTR2A, GSTR3, GSTR3B, GSTR8String) and
    /// the client credentials come from settings (ELDABEX.&lt;name&gt;); actions and parameter names
    /// default to those of the portal API and may be overridden there too. An instance also holds
    /// the per-client values: the client id/secret and a fresh 256-bit app key (EncryptedAuthKey).
    /// </summary>
    public class ELDABEXConstants
    {
        public ELDABEXConstants()
        {
            client_id = ELDABEXSettings.Get("client_id");
            client_secret = ELDABEXSettings.Get("client_secret");
            using (RandomNumberGenerator rng = RandomNumberGenerator.Create())
            {
                EncryptedAuthKey = new byte[32];
                rng.GetBytes(EncryptedAuthKey);
            }
        }

        public string client_id { get; private set; }
        public string client_secret { get; private set; }

        /// <summary>The app key of this client: it encrypts the password and opens the session key.</summary>
        public byte[] EncryptedAuthKey { get; private set; }

        /// <summary>The public IP address sent with each call (set by the clients from their provider).</summary>
        public static string publicip = "";

        // End points.
        public static readonly string GSTR2A = ELDABEXSettings.Get("GSTR2A");
        public static readonly string GSTR3 = ELDABEXSettings.Get("GSTR3");
        public static readonly string GSTR3B = ELDABEXSettings.Get("GSTR3B");
        public static readonly string GSTR8String = ELDABEXSettings.Get("GSTR8String");

        // Query parameter names.
        public const string ACTION = "action";
        public const string GSTIN = "gstin";
        public const string RET_PERIOD = "ret_period";
        public const string TIN = "ctin";
        public const string FINAL = "final";
        public const string GSTIN_PARAM = "gstin";
        public const string RETURN_PERIOD_UPPERCASE_PARAM = "RET_PERIOD";
        public const string CTIN_PARAM = "ctin";
        public const string FLAG_PARAM = "action_required";
        public const string FROM_TIME_PARAM = "from_time";

        // Actions.
        public static readonly string putString = ELDABEXSettings.Get("putString", "RETSAVE");
        public static readonly string getB2BString = ELDABEXSettings.Get("getB2BString", "B2B");
        public static readonly string getB2BaString = ELDABEXSettings.Get("getB2BaString", "B2BA");
        public static readonly string getB2CsString = ELDABEXSettings.Get("getB2CsString", "B2CS");
        public static readonly string getB2CAString = ELDABEXSettings.Get("getB2CAString", "B2CA");
        public static readonly string getCdnrString = ELDABEXSettings.Get("getCdnrString", "CDNR");
        public static readonly string getCDNRaString = ELDABEXSettings.Get("getCDNRaString", "CDNRA");
        public static readonly string getCDNURString = ELDABEXSettings.Get("getCDNURString", "CDNUR");
        public static readonly string getCDNURaString = ELDABEXSettings.Get("getCDNURaString", "CDNURA");
        public static readonly string getTcsString = ELDABEXSettings.Get("getTcsString", "TCS");
        public static readonly string getTcsaString = ELDABEXSettings.Get("getTcsaString", "TCSA");
        public static readonly string getGSTR8Summary = ELDABEXSettings.Get("getGSTR8Summary", "RETSUM");
        public static readonly string GetTaxPaidString = ELDABEXSettings.Get("GetTaxPaidString", "TAXPAID");
        public static readonly string getRefundString = ELDABEXSettings.Get("getRefundString", "REFUND");
        public static readonly string SaveRefundString = ELDABEXSettings.Get("SaveRefundString", "RETSAVEREF");
        public static readonly string SubmitRefundString = ELDABEXSettings.Get("SubmitRefundString", "RETSUBREF");

        // Outcomes: ErrorCode of a call that went through, and the StatusCode values of a result.
        public const string API_SUCESS_CODE = "200";
        public const string ONLINE_RETURN = "1";
        public const string INVALIDATE = "2";
        public const string SERVER_ERROR = "0";
        public const string INVALID_JSON = "INVALID_JSON";
        public const string EMPTY_RESPONSE_ERROR = "EMPTY_RESPONSE";

        /// <summary>Marks a decrypted reply that holds a download token instead of the data.</summary>
        public const string AUTH_TOKEN = "\"token\"";
    }
}

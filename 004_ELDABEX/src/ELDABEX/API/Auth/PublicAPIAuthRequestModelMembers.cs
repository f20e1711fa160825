using Newtonsoft.Json;

namespace ELDABEX.API.Auth
{
    /// <summary>
    /// The rest of the public-API sign-in request: UserName is the username of OTPRequestModel;
    /// key carries the encrypted password and txnid the encrypted app key.
    /// </summary>
    public partial class PublicAPIAuthRequestModel
    {
        [JsonIgnore]
        public string UserName { get { return username; } set { username = value; } }

        public string key { get; set; }

        public string txnid { get; set; }
    }
}

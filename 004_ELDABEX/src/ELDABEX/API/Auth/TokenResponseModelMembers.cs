using Newtonsoft.Json;

namespace ELDABEX.API.Auth
{
    /// <summary>
    /// The names under which the public-API sign-in reads the token reply: status is status_cd,
    /// token is auth_token, key is the encrypted session key (sek).
    /// </summary>
    public partial class TokenResponseModel
    {
        [JsonIgnore]
        public string status { get { return status_cd; } set { status_cd = value; } }

        [JsonIgnore]
        public string token { get { return auth_token; } set { auth_token = value; } }

        [JsonIgnore]
        public string key { get { return sek; } set { sek = value; } }
    }
}

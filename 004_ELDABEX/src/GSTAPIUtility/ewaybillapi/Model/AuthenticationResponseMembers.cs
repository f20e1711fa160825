using Newtonsoft.Json;

namespace GSTAPIUtility.ewaybillapi.Model
{
    /// <summary>
    /// The names under which AuthClient reads the sign-in reply: Data is the encrypted session key
    /// (sek), ErrorDetails the Base64 error JSON.
    /// </summary>
    public partial class AuthenticationResponse
    {
        [JsonIgnore]
        public string Status { get { return status; } set { status = value; } }

        [JsonIgnore]
        public string AuthToken { get { return authtoken; } set { authtoken = value; } }

        [JsonIgnore]
        public string Data { get { return sek; } set { sek = value; } }

        [JsonIgnore]
        public string ErrorDetails { get { return error; } set { error = value; } }
    }
}

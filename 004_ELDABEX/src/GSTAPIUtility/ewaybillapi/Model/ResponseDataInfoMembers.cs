using Newtonsoft.Json;

namespace GSTAPIUtility.ewaybillapi.Model
{
    /// <summary>
    /// The names under which the clients read the reply fields of ResponseDataInfo.cs: the status,
    /// the encrypted data, the encrypted response key (rek) and the Base64 error JSON.
    /// </summary>
    public partial class ResponseDataInfo
    {
        [JsonIgnore]
        public string Status { get { return status; } set { status = value; } }

        [JsonIgnore]
        public string StatusCd { get { return status; } set { status = value; } }

        [JsonIgnore]
        public string Data { get { return data; } set { data = value; } }

        [JsonIgnore]
        public string Rek { get { return rek; } set { rek = value; } }

        [JsonIgnore]
        public string Error { get { return error; } set { error = value; } }

        [JsonIgnore]
        public string Data_Json { get { return error; } set { error = value; } }
    }
}

using Newtonsoft.Json;

namespace GSTAPIUtility.ewaybillapi.Model
{
    /// <summary>
    /// The names under which the clients fill this reply: _Status is status, _JSONStr is resjson,
    /// _errorcodes is errorCodes and _ErrorDesc is errorDesc.
    /// </summary>
    public partial class EWAY_GETCONSOLIDATEDBILL
    {
        [JsonIgnore]
        public string _Status { get { return status; } set { status = value; } }

        [JsonIgnore]
        public string _JSONStr { get { return resjson; } set { resjson = value; } }

        [JsonIgnore]
        public string _errorcodes { get { return errorCodes; } set { errorCodes = value; } }

        [JsonIgnore]
        public string _ErrorDesc { get { return errorDesc; } set { errorDesc = value; } }
    }
}

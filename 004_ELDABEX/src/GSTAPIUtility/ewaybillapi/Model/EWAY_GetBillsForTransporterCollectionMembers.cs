using System.Collections.Generic;
using Newtonsoft.Json;

namespace GSTAPIUtility.ewaybillapi.Model
{
    /// <summary>
    /// The names under which the clients fill this reply: Status is status, ResponseJson is resjson,
    /// Message is the reply's errorCodes; errors collects each error code with its text.
    /// </summary>
    public partial class EWAY_GetBillsForTransporterCollection
    {
        private readonly Dictionary<string, string[]> _errors = new Dictionary<string, string[]>();

        [JsonIgnore]
        public string Status { get { return status; } set { status = value; } }

        [JsonIgnore]
        public string ResponseJson { get { return resjson; } set { resjson = value; } }

        [JsonIgnore]
        public string Message { get { return errorCodes; } set { errorCodes = value; } }

        [JsonIgnore]
        public Dictionary<string, string[]> errors { get { return _errors; } }
    }
}

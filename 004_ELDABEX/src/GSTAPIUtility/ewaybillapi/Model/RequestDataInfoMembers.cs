using Newtonsoft.Json;

namespace GSTAPIUtility.ewaybillapi.Model
{
    /// <summary>The names under which VEHICLENUMBERUPDATION_CLIENT sets action and data.</summary>
    public partial class RequestDataInfo
    {
        [JsonIgnore]
        public string Action { get { return action; } set { action = value; } }

        [JsonIgnore]
        public string Data { get { return data; } set { data = value; } }
    }
}

using System;
using Newtonsoft.Json;

namespace ELDABEX.API
{
    /// <summary>
    /// The body of a generate/submit call: action, encrypted data, hmac, GSTIN and period (the
    /// clients set them under either spelling).
    /// </summary>
    [Serializable]
    public class GenerateRequestInfo
    {
        public string action { get; set; }
        public string data { get; set; }
        public string hmac { get; set; }
        public string gstin { get; set; }
        public string ret_period { get; set; }

        [JsonIgnore]
        public string Action { get { return action; } set { action = value; } }

        [JsonIgnore]
        public string Data { get { return data; } set { data = value; } }

        [JsonIgnore]
        public string HMAC { get { return hmac; } set { hmac = value; } }

        [JsonIgnore]
        public string Gstin { get { return gstin; } set { gstin = value; } }

        [JsonIgnore]
        public string RetPeriod { get { return ret_period; } set { ret_period = value; } }
    }
}

using System;
using Newtonsoft.Json;

namespace ELDABEX.API
{
    /// <summary>The payload of a submit call: the GSTIN and period being submitted.</summary>
    [Serializable]
    public class SubmitDATA
    {
        [JsonProperty("gstin")]
        public string Gstin { get; set; }

        [JsonProperty("ret_period")]
        public string RetPeriod { get; set; }
    }
}

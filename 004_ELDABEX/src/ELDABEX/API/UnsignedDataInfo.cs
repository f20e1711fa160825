using System;
using Newtonsoft.Json;

namespace ELDABEX.API
{
    /// <summary>
    /// A request body for the portal: the action, the payload encrypted with the session key and
    /// its hmac, with the GSTIN and period it is for.
    /// </summary>
    [Serializable]
    public class UnsignedDataInfo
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

        public void UpdateAction(string value)
        {
            action = value;
        }

        /// <summary>Sets the GSTIN (GSTR1A_ApiClient.Save, GSTR6ApiClient.Save).</summary>
        public void UpdateGstin(string value)
        {
            gstin = value;
        }

        /// <summary>Sets the return period (GSTR1A_ApiClient.Save, GSTR6ApiClient.Save).</summary>
        public void UpdateRetPeriod(string value)
        {
            ret_period = value;
        }
    }
}

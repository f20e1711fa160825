/*
 * Defines the cdn item, a per-counterparty group with notes and error fields, and a root type
 * whose cdn list holds those groups.
 */
namespace ELDABEX.API.GSTR2A
{
    using System;
    using System.Collections.Generic;
    using Newtonsoft.Json;

    [Serializable]
    public class GSTR2ACdnItm
    {
        public int num { get; set; }

        [JsonProperty("itm_det")]
        public GSTR2ACdnItmDet ItemDetails { get; set; }
    }

    [Serializable]
    public class GSTR2ACdn
    {
        public string ctin { get; set; }

        public string cfs { get; set; }

        public List<GSTR2ACdnNt> nt { get; set; }

        public string error_msg { get; set; }

        public string error_cd { get; set; }
    }

    [Serializable]
    public class GSTR2ARootObjectCdn
    {
        /// <summary>
        /// There is no JsonProperty here, so the key is cdn itself, the same as GSTR2ATotal's cdn
        /// property.
        /// </summary>
        public List<GSTR2ACdn> cdn { get; set; }
    }
}

/*
 * Top-level GSTR2A container with an identifier, the filing period and type, two turnover figures,
 * and one list per section (b2b, cdn, isd, b2ba, cdna, isda), each null when its key is missing.
 */
namespace ELDABEX.API.GSTR2A
{
    using System;
    using System.Collections.Generic;
    using Newtonsoft.Json;

    [Serializable]
    public class GSTR2ATotal
    {
        public string gstin { get; set; }

        [JsonProperty("fp")]
        public string FilingPeriod { get; set; }

        public string filing_typ { get; set; }

        /// <summary>
        /// The JSON key gt maps to GrossTurnover, while cur_gt uses its key as its name; both read
        /// 0 when absent.
        /// </summary>
        [JsonProperty("gt")]
        public double GrossTurnover { get; set; }

        public double cur_gt { get; set; }

        public List<GSTR2AB2b> b2b { get; set; }

        public List<GSTR2ACdn> cdn { get; set; }

        public List<GSTR2AIsd> isd { get; set; }

        public List<GSTR2AB2ba> b2ba { get; set; }

        public List<GSTR2ACdna> cdna { get; set; }

        public List<GSTR2AIsda> isda { get; set; }
    }
}

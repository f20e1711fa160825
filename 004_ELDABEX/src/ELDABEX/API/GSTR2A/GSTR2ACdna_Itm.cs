/*
 * Item wrapper for cdna notes; num is a long, as in GSTR2AB2ba_Itm, and the details sit under
 * itm_det.
 */
namespace ELDABEX.API.GSTR2A
{
    using System;
    using Newtonsoft.Json;

    [Serializable]
    public class GSTR2ACdna_Itm
    {
        public long num { get; set; }

        [JsonProperty("itm_det")]
        public GSTR2ACdna_ItmDet ItemDetails { get; set; }
    }
}

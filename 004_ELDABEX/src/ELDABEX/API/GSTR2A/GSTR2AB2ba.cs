/*
 * Defines the b2ba item and group types; unlike GSTR2AB2b, the group has no error fields.
 */
namespace ELDABEX.API.GSTR2A
{
    using System;
    using System.Collections.Generic;
    using Newtonsoft.Json;

    [Serializable]
    public class GSTR2AB2ba_Itm
    {
        /// <summary>
        /// num is a long here, while GSTR2AB2bItm uses int, so a value of 3,000,000,000 fits this
        /// item but not that one.
        /// </summary>
        public long num { get; set; }

        [JsonProperty("itm_det")]
        public GSTR2AB2ba_ItmDet ItemDetails { get; set; }
    }

    [Serializable]
    public class GSTR2AB2ba
    {
        public string ctin { get; set; }

        public string cfs { get; set; }

        public List<GSTR2AB2ba_Inv> inv { get; set; }
    }
}

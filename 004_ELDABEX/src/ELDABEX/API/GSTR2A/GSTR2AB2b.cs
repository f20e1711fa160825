/*
 * Defines the GSTR2A B2B types: an item that pairs num with details under itm_det, a
 * per-counterparty group with invoices and error fields, and a root type holding a list of groups.
 */
namespace ELDABEX.API.GSTR2A
{
    using System;
    using System.Collections.Generic;
    using Newtonsoft.Json;

    [Serializable]
    public class GSTR2AB2bItm
    {
        public int num { get; set; }

        [JsonProperty("itm_det")]
        public GSTR2AB2bItmDet ItemDetails { get; set; }
    }

    [Serializable]
    public class GSTR2AB2b
    {
        public string ctin { get; set; }

        public string cfs { get; set; }

        public List<GSTR2AB2bInv> inv { get; set; }

        public string error_msg { get; set; }

        public string error_cd { get; set; }
    }

    [Serializable]
    public class GSTR2ARootObjectB2b
    {
        /// <summary>
        /// The key is B2b with a capital B, unlike the lowercase b2b key in GSTR2ATotal.
        /// </summary>
        [JsonProperty("B2b")]
        public List<GSTR2AB2b> B2bInvoices { get; set; }
    }
}

/*
 * Holds four double amounts, integrated, central, state and cess tax, bound by JsonProperty to
 * iamt, camt, samt and csamt. Code uses the readable names while the payload keeps the short keys.
 */
using System;
using Newtonsoft.Json;

namespace ELDABEX.API.GSTR9
{
    public class GSTR9_Isd
    {
        private System.Double _iamtfield;
        private System.Double _camtfield;
        private System.Double _samtfield;
        private System.Double _csamtfield;

        public GSTR9_Isd() { }

        /// <summary>
        /// Renaming the C# property leaves the payload untouched, but changing the attribute string
        /// changes the key that is written and matched on reading.
        /// </summary>
        [JsonProperty("iamt")]
        public System.Double IntegratedTaxAmount
        {
            get { return _iamtfield; }
            set { _iamtfield = value; }
        }

        [JsonProperty("camt")]
        public System.Double CentralTaxAmount
        {
            get { return _camtfield; }
            set { _camtfield = value; }
        }

        [JsonProperty("samt")]
        public System.Double StateTaxAmount
        {
            get { return _samtfield; }
            set { _samtfield = value; }
        }

        [JsonProperty("csamt")]
        public System.Double CessAmount
        {
            get { return _csamtfield; }
            set { _csamtfield = value; }
        }
    }
}

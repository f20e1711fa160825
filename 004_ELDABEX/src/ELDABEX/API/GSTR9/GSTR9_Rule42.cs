/*
 * Holds integrated, central, state and cess amounts, each mapped by JsonProperty from a readable
 * name to iamt, camt, samt or csamt.
 */
using System;
using Newtonsoft.Json;

namespace ELDABEX.API.GSTR9
{
    public class GSTR9_Rule42
    {
        private System.Double _iamtfield;
        private System.Double _camtfield;
        private System.Double _samtfield;
        private System.Double _csamtfield;

        public GSTR9_Rule42() { }

        /// <summary>
        /// The backing fields are plain doubles with no checks, so negative values pass through
        /// unchanged in both directions.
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

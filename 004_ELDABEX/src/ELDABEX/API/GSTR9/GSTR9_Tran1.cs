/*
 * Holds only central and state tax amounts, mapped to camt and samt, and Table6 refers to it
 * through its tran1 property.
 */
using System;
using Newtonsoft.Json;

namespace ELDABEX.API.GSTR9
{
    public class GSTR9_Tran1
    {
        private System.Double _camtfield;
        private System.Double _samtfield;

        public GSTR9_Tran1() { }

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
    }
}

/*
 * Pairs an integrated tax amount with a cess amount, each bound by JsonProperty to iamt or csamt.
 * A missing key leaves that value at zero.
 */
using System;
using Newtonsoft.Json;

namespace ELDABEX.API.GSTR9
{
    public class GSTR9_Ios
    {
        private System.Double _iamtfield;
        private System.Double _csamtfield;

        public GSTR9_Ios() { }

        [JsonProperty("iamt")]
        public System.Double IntegratedTaxAmount
        {
            get { return _iamtfield; }
            set { _iamtfield = value; }
        }

        [JsonProperty("csamt")]
        public System.Double CessAmount
        {
            get { return _csamtfield; }
            set { _csamtfield = value; }
        }
    }
}

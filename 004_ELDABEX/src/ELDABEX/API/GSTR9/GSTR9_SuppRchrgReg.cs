/*
 * Adds an ITC type string to integrated, central, state and cess amounts, all bound to short JSON
 * keys. Table6 stores these in its supp_rchrg_reg list, so each entry carries its own type label.
 */
using System;
using Newtonsoft.Json;

namespace ELDABEX.API.GSTR9
{
    public class GSTR9_SuppRchrgReg
    {
        private System.String _itc_typfield;
        private System.Double _iamtfield;
        private System.Double _camtfield;
        private System.Double _samtfield;
        private System.Double _csamtfield;

        public GSTR9_SuppRchrgReg() { }

        /// <summary>
        /// Bound to itc_typ, the same key used by the Iog and SuppNonRchrg classes, so the three
        /// classes can share one reading convention.
        /// </summary>
        [JsonProperty("itc_typ")]
        public System.String ItcType
        {
            get { return _itc_typfield; }
            set { _itc_typfield = value; }
        }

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

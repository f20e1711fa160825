/*
 * Holds only central and state amounts, under camt and samt, and has no integrated or cess field.
 */
using System;
using Newtonsoft.Json;

namespace ELDABEX.API.GSTR9
{
    public class GSTR9_RevslTran1
    {
        private System.Double _camtfield;
        private System.Double _samtfield;

        public GSTR9_RevslTran1() { }

        /// <summary>
        /// RevslTran1 shares the shape of RevslTran2 and Tran1 but is a separate type, so objects
        /// of these classes cannot be swapped.
        /// </summary>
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

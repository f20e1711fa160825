/*
 * Carries an ITC type string with integrated tax and cess amounts, and JsonProperty maps each
 * readable property to a short payload key. Table6 keeps these objects in a list, so several
 * entries can sit side by side.
 */
using System;
using Newtonsoft.Json;

namespace ELDABEX.API.GSTR9
{
    public class GSTR9_Iog
    {
        private System.String _itc_typfield;
        private System.Double _iamtfield;
        private System.Double _csamtfield;

        public GSTR9_Iog() { }

        /// <summary>
        /// Left null when the itc_typ key is missing, while the two doubles fall back to zero
        /// instead.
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

        [JsonProperty("csamt")]
        public System.Double CessAmount
        {
            get { return _csamtfield; }
            set { _csamtfield = value; }
        }
    }
}

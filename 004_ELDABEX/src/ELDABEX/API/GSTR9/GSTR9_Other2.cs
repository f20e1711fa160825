/*
 * Adds a free-text description to the four tax amounts, all bound by JsonProperty to short keys.
 * The string defaults to null, while every amount defaults to zero when its key is absent.
 */
using System;
using Newtonsoft.Json;

namespace ELDABEX.API.GSTR9
{
    public class GSTR9_Other2
    {
        private System.String _descfield;
        private System.Double _iamtfield;
        private System.Double _camtfield;
        private System.Double _samtfield;
        private System.Double _csamtfield;

        public GSTR9_Other2() { }

        /// <summary>
        /// Serialized under desc. With default serializer settings, a null value is written as null
        /// rather than omitted.
        /// </summary>
        [JsonProperty("desc")]
        public System.String Description
        {
            get { return _descfield; }
            set { _descfield = value; }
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

/*
 * Holds one counterparty's entry in an inward B2B listing: the counterparty identifier, a filing
 * status, a list of GSTR2B2bInv invoices, and an error message and code. The three data properties
 * carry JsonProperty keys (ctin, cfs, inv), so Newtonsoft.Json reads and writes those short keys
 * while code uses the longer names. The error properties are named after their keys.
 */
namespace ELDABEX.API.GSTR2
{
    using System.Collections.Generic;
    using Newtonsoft.Json;

    public class B2bInward
    {
        private string counterpartyGstin;
        private string filingStatus;
        private List<GSTR2B2bInv> invoices;
        private string errorMessage;
        private string errorCode;

        public B2bInward()
        {
        }

        [JsonProperty("ctin")]
        public string CounterpartyGstin
        {
            get
            {
                return this.counterpartyGstin;
            }
            set
            {
                this.counterpartyGstin = value;
            }
        }

        [JsonProperty("cfs")]
        public string FilingStatus
        {
            get
            {
                return this.filingStatus;
            }
            set
            {
                this.filingStatus = value;
            }
        }

        /// <summary>
        /// Stays null, not empty, when the inv key is missing, because the empty constructor
        /// creates no list, so check it before iterating.
        /// </summary>
        [JsonProperty("inv")]
        public List<GSTR2B2bInv> Invoices
        {
            get
            {
                return this.invoices;
            }
            set
            {
                this.invoices = value;
            }
        }

        public string error_msg
        {
            get
            {
                return this.errorMessage;
            }
            set
            {
                this.errorMessage = value;
            }
        }

        public string error_cd
        {
            get
            {
                return this.errorCode;
            }
            set
            {
                this.errorCode = value;
            }
        }
    }
}

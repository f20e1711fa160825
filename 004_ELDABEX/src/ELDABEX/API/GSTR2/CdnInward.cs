/*
 * Groups one counterparty's notes for an inward listing: the counterparty identifier (ctin), the
 * filing status (cfs), a list of CdnInv notes (nt), and an error message and code. Unlike
 * B2bInward it has no JsonProperty attributes, so its lowercase property names serve as the keys
 * themselves.
 */
namespace ELDABEX.API.GSTR2
{
    using System.Collections.Generic;

    public class CdnInward
    {
        private string counterpartyGstin;
        private string filingStatus;
        /// <summary>
        /// Null whenever nothing assigns it, for example in an entry that carries only error_msg
        /// and error_cd.
        /// </summary>
        private List<CdnInv> notes;
        private string errorMessage;
        private string errorCode;

        public CdnInward()
        {
        }

        public string ctin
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

        public string cfs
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

        public List<CdnInv> nt
        {
            get
            {
                return this.notes;
            }
            set
            {
                this.notes = value;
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

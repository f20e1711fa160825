/*
 * Pairs one counterparty GSTIN with its list of UnregisteredNote entries, plus error_msg and
 * error_cd strings. Newtonsoft.Json attributes map the JSON keys ctin and nt onto
 * CounterpartyGstin and Notes, while the two error members keep their own names as keys.
 */
namespace ELDABEX.API.GSTR8
{
    using System.Collections.Generic;
    using Newtonsoft.Json;

    public class CreditDebitNoteUnregistered
    {
        private string error_msgField;

        private string error_cdField;

        private string ctinField;

        private List<UnregisteredNote> ntField;

        public string error_msg
        {
            get
            {
                return this.error_msgField;
            }
            set
            {
                this.error_msgField = value;
            }
        }

        public string error_cd
        {
            get
            {
                return this.error_cdField;
            }
            set
            {
                this.error_cdField = value;
            }
        }

        [JsonProperty("ctin")]
        public string CounterpartyGstin
        {
            get
            {
                return this.ctinField;
            }
            set
            {
                this.ctinField = value;
            }
        }

        /// <summary>
        /// Notes starts null and stays null when the nt key is absent. The setter keeps the
        /// caller's list reference, so later changes to that list show through.
        /// </summary>
        [JsonProperty("nt")]
        public List<UnregisteredNote> Notes
        {
            get
            {
                return this.ntField;
            }
            set
            {
                this.ntField = value;
            }
        }
    }
}

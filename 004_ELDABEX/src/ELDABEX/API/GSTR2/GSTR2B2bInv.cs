/*
 * Describes one inward B2B invoice with its update marker, counterparty flag, original period,
 * checksum, number, date, value, action flag, reverse-charge and place-of-supply strings, invoice
 * type and ReturnItem lines. Eight properties use PascalCase names that JsonProperty maps to short
 * keys (updby, opd, inum, idt, val, rchrg, pos, itms). The other four, cflag, chksum, flag and
 * inv_typ, are named after their keys, so both styles produce short lowercase keys. B2bInward
 * holds a list of these in its Invoices property.
 */
namespace ELDABEX.API.GSTR2
{
    using System.Collections.Generic;
    using Newtonsoft.Json;

    public class GSTR2B2bInv
    {
        private string updatedBy;
        private string counterpartyFlag;
        private string originalPeriod;
        private string checksum;
        private string invoiceNumber;
        private string invoiceDate;
        /// <summary>
        /// A double that reads 0 when the val key is absent, so a missing value and a zero invoice
        /// look the same.
        /// </summary>
        private double invoiceValue;
        private string actionFlag;
        private string reverseCharge;
        private string placeOfSupply;
        private string invoiceType;
        /// <summary>
        /// Holds ReturnItem entries, not the GSTR2items type that CdnInv uses, so item lists cannot
        /// be moved between the two classes; it stays null until set.
        /// </summary>
        private List<ReturnItem> items;

        public GSTR2B2bInv()
        {
        }

        [JsonProperty("updby")]
        public string UpdatedBy
        {
            get
            {
                return this.updatedBy;
            }
            set
            {
                this.updatedBy = value;
            }
        }

        public string cflag
        {
            get
            {
                return this.counterpartyFlag;
            }
            set
            {
                this.counterpartyFlag = value;
            }
        }

        [JsonProperty("opd")]
        public string OriginalPeriod
        {
            get
            {
                return this.originalPeriod;
            }
            set
            {
                this.originalPeriod = value;
            }
        }

        public string chksum
        {
            get
            {
                return this.checksum;
            }
            set
            {
                this.checksum = value;
            }
        }

        [JsonProperty("inum")]
        public string InvoiceNumber
        {
            get
            {
                return this.invoiceNumber;
            }
            set
            {
                this.invoiceNumber = value;
            }
        }

        [JsonProperty("idt")]
        public string InvoiceDate
        {
            get
            {
                return this.invoiceDate;
            }
            set
            {
                this.invoiceDate = value;
            }
        }

        [JsonProperty("val")]
        public double InvoiceValue
        {
            get
            {
                return this.invoiceValue;
            }
            set
            {
                this.invoiceValue = value;
            }
        }

        public string flag
        {
            get
            {
                return this.actionFlag;
            }
            set
            {
                this.actionFlag = value;
            }
        }

        /// <summary>
        /// Reverse charge is kept as a raw string, not a bool, so whatever marker the source sends
        /// passes through unchanged.
        /// </summary>
        [JsonProperty("rchrg")]
        public string ReverseCharge
        {
            get
            {
                return this.reverseCharge;
            }
            set
            {
                this.reverseCharge = value;
            }
        }

        /// <summary>
        /// Place of supply is also a string, so a value such as "07" keeps its leading zero, which
        /// a numeric type would drop.
        /// </summary>
        [JsonProperty("pos")]
        public string PlaceOfSupply
        {
            get
            {
                return this.placeOfSupply;
            }
            set
            {
                this.placeOfSupply = value;
            }
        }

        public string inv_typ
        {
            get
            {
                return this.invoiceType;
            }
            set
            {
                this.invoiceType = value;
            }
        }

        [JsonProperty("itms")]
        public List<ReturnItem> Items
        {
            get
            {
                return this.items;
            }
            set
            {
                this.items = value;
            }
        }
    }
}

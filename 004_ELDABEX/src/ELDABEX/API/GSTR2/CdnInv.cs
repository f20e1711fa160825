/*
 * Carries one note row as a plain bag of properties: who last updated it, a counterparty flag, the
 * original period, the note value, a checksum, the note number and date, a reason, a pre-GST
 * marker, the linked invoice number and date, the note type, an action flag and its GSTR2items
 * lines. Every getter and setter passes straight through to a private field with no checks or
 * conversion, so any value is stored as given, including null or a negative amount. The property
 * names are lowercase short names with no attributes.
 */
namespace ELDABEX.API.GSTR2
{
    using System.Collections.Generic;

    public class CdnInv
    {
        private string updatedBy;
        private string counterpartyFlag;
        private string originalPeriod;
        /// <summary>
        /// This is a double, so it reads 0 rather than null when nothing sets it, and a note whose
        /// value really is zero looks the same as one with no value.
        /// </summary>
        private double noteValue;
        private string checksum;
        private string noteNumber;
        private string noteDate;
        private string reason;
        private string preGst;
        private string invoiceNumber;
        private string invoiceDate;
        private string noteType;
        private string actionFlag;
        /// <summary>
        /// Null until assigned, since the empty constructor builds no list; each GSTR2items entry
        /// pairs an item_details block with an itc_details block.
        /// </summary>
        private List<GSTR2items> items;

        public CdnInv()
        {
        }

        public string updby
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

        public string opd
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

        public double val
        {
            get
            {
                return this.noteValue;
            }
            set
            {
                this.noteValue = value;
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

        public string nt_num
        {
            get
            {
                return this.noteNumber;
            }
            set
            {
                this.noteNumber = value;
            }
        }

        public string nt_dt
        {
            get
            {
                return this.noteDate;
            }
            set
            {
                this.noteDate = value;
            }
        }

        public string rsn
        {
            get
            {
                return this.reason;
            }
            set
            {
                this.reason = value;
            }
        }

        public string p_gst
        {
            get
            {
                return this.preGst;
            }
            set
            {
                this.preGst = value;
            }
        }

        public string inum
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

        /// <summary>
        /// Dates are kept as strings here and in nt_dt, so their format is whatever the producer
        /// sends, and this class parses nothing.
        /// </summary>
        public string idt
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

        public string ntty
        {
            get
            {
                return this.noteType;
            }
            set
            {
                this.noteType = value;
            }
        }

        /// <summary>
        /// The action flag is a free string, and nothing here limits it to a fixed set of values.
        /// </summary>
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

        public List<GSTR2items> itms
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

/*
 * Holds the input tax credit figures for one item: four amounts (tx_i, tx_c, tx_s and tx_cs,
 * backed by the IGST, CGST, SGST and cess credit fields) and an eligibility string.
 */
namespace ELDABEX.API.GSTR2
{
    public class itc_details
    {
        /// <summary>
        /// All four amounts are doubles that read 0 when not assigned, and no setter rejects
        /// negative or out-of-range values.
        /// </summary>
        private double igstCredit;
        private double cgstCredit;
        private double sgstCredit;
        private double cessCredit;
        /// <summary>
        /// Eligibility is an unchecked string; GSTR2items exposes this class as ItcDetails under
        /// the itc key.
        /// </summary>
        private string eligibility;

        public itc_details()
        {
        }

        public double tx_i
        {
            get
            {
                return this.igstCredit;
            }
            set
            {
                this.igstCredit = value;
            }
        }

        public double tx_c
        {
            get
            {
                return this.cgstCredit;
            }
            set
            {
                this.cgstCredit = value;
            }
        }

        public double tx_s
        {
            get
            {
                return this.sgstCredit;
            }
            set
            {
                this.sgstCredit = value;
            }
        }

        public double tx_cs
        {
            get
            {
                return this.cessCredit;
            }
            set
            {
                this.cessCredit = value;
            }
        }

        public string elg
        {
            get
            {
                return this.eligibility;
            }
            set
            {
                this.eligibility = value;
            }
        }
    }
}

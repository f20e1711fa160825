/*
 * Defines summary records at two levels. GSTR8_SecSum carries a record count, value and tax
 * totals, and a cpty_sum list of GSTR8_CptySum entries, each holding the same kinds of totals for
 * one counterparty GSTIN. Neither class computes anything: every total is set by whoever fills the
 * object, and the GSTR8_SecSum totals are not summed from its list. Only ctin carries a
 * JsonProperty rename, to CounterpartyGstin; every other member's JSON key is its own snake_case
 * name.
 */
using System.Collections.Generic;
using Newtonsoft.Json;

namespace ELDABEX.API.GSTR8
{
    /// <summary>
    /// Shares chksum, ttl_rec and the six ttl_ amounts with GSTR8_SecSum, and has ctin in place of
    /// sec_nm, the error fields and the nested list.
    /// </summary>
    public class GSTR8_CptySum
    {

        private string ctinField;

        /// <summary>
        /// chksum is held as an opaque string; nothing in these classes computes it or checks it
        /// against the totals.
        /// </summary>
        private string chksumField;

        /// <summary>
        /// ttl_rec is an int count while the amounts are doubles, so a count never carries a
        /// fraction; an unset count and unset totals all read 0.
        /// </summary>
        private int ttl_recField;

        /// <summary>
        /// Doubles hold binary fractions, so 0.1 + 0.2 yields 0.30000000000000004. An exact
        /// equality test between a stored ttl_val and a sum recomputed from entries can differ by
        /// such a margin.
        /// </summary>
        private double ttl_valField;

        private double ttl_igstField;

        private double ttl_cgstField;

        private double ttl_taxField;

        private double ttl_cessField;

        private double ttl_sgstField;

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

        public string chksum
        {
            get
            {
                return this.chksumField;
            }
            set
            {
                this.chksumField = value;
            }
        }

        public int ttl_rec
        {
            get
            {
                return this.ttl_recField;
            }
            set
            {
                this.ttl_recField = value;
            }
        }

        public double ttl_val
        {
            get
            {
                return this.ttl_valField;
            }
            set
            {
                this.ttl_valField = value;
            }
        }

        public double ttl_igst
        {
            get
            {
                return this.ttl_igstField;
            }
            set
            {
                this.ttl_igstField = value;
            }
        }

        public double ttl_cgst
        {
            get
            {
                return this.ttl_cgstField;
            }
            set
            {
                this.ttl_cgstField = value;
            }
        }

        public double ttl_tax
        {
            get
            {
                return this.ttl_taxField;
            }
            set
            {
                this.ttl_taxField = value;
            }
        }

        public double ttl_cess
        {
            get
            {
                return this.ttl_cessField;
            }
            set
            {
                this.ttl_cessField = value;
            }
        }

        public double ttl_sgst
        {
            get
            {
                return this.ttl_sgstField;
            }
            set
            {
                this.ttl_sgstField = value;
            }
        }
    }

   

    /// <summary>
    /// Holds the same totals as GSTR8_CptySum plus error_cd, error_msg, sec_nm and the cpty_sum
    /// list of per-counterparty entries.
    /// </summary>
    public class GSTR8_SecSum
    {

        private string error_msgField;

        private string error_cdField;

        private string sec_nmField;

        private string chksumField;

        /// <summary>
        /// ttl_rec here is stored on its own; it is neither the count of cpty_sum entries nor the
        /// sum of their ttl_rec values, unless whoever fills the object makes it so.
        /// </summary>
        private int ttl_recField;

        private double ttl_valField;

        private double ttl_igstField;

        private double ttl_cgstField;

        /// <summary>
        /// ttl_tax is its own stored value; no code adds ttl_igst, ttl_cgst, ttl_sgst and ttl_cess
        /// into it.
        /// </summary>
        private double ttl_taxField;

        private double ttl_sgstField;

        private double ttl_cessField;

        /// <summary>
        /// cpty_sum starts null, not empty, so code that loops over it must handle the null case.
        /// The setter keeps the caller's list reference rather than a copy.
        /// </summary>
        private List<GSTR8_CptySum> cpty_sumField;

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

        public string sec_nm
        {
            get
            {
                return this.sec_nmField;
            }
            set
            {
                this.sec_nmField = value;
            }
        }

        public string chksum
        {
            get
            {
                return this.chksumField;
            }
            set
            {
                this.chksumField = value;
            }
        }

        public int ttl_rec
        {
            get
            {
                return this.ttl_recField;
            }
            set
            {
                this.ttl_recField = value;
            }
        }

        public double ttl_val
        {
            get
            {
                return this.ttl_valField;
            }
            set
            {
                this.ttl_valField = value;
            }
        }

        public double ttl_igst
        {
            get
            {
                return this.ttl_igstField;
            }
            set
            {
                this.ttl_igstField = value;
            }
        }

        public double ttl_cgst
        {
            get
            {
                return this.ttl_cgstField;
            }
            set
            {
                this.ttl_cgstField = value;
            }
        }

        public double ttl_tax
        {
            get
            {
                return this.ttl_taxField;
            }
            set
            {
                this.ttl_taxField = value;
            }
        }

        public double ttl_sgst
        {
            get
            {
                return this.ttl_sgstField;
            }
            set
            {
                this.ttl_sgstField = value;
            }
        }

        public double ttl_cess
        {
            get
            {
                return this.ttl_cessField;
            }
            set
            {
                this.ttl_cessField = value;
            }
        }

        public List<GSTR8_CptySum> cpty_sum
        {
            get
            {
                return this.cpty_sumField;
            }
            set
            {
                this.cpty_sumField = value;
            }
        }
    }
}

/*
 * Holds six whole-number amounts (Other, Interest, Tax, Fee, Total and Penalty) as a plain data
 * object. Each property reads and writes its own private int field, so a new instance reports 0
 * for all six until they are set.
 */
namespace ELDABEX.API.GSTR8
{
    /// <summary>
    /// Has the same members as CgstLiability, which GSTR8_TaxPay uses for Cgst, but the two share
    /// no base type, so values move between them property by property.
    /// </summary>
    public class CgstAlternate
    {

        private int othField;

        private int intrField;

        private int txField;

        private int feeField;

        private int totField;

        private int penField;

        public int Other
        {
            get
            {
                return this.othField;
            }
            set
            {
                this.othField = value;
            }
        }

        public int Interest
        {
            get
            {
                return this.intrField;
            }
            set
            {
                this.intrField = value;
            }
        }

        public int Tax
        {
            get
            {
                return this.txField;
            }
            set
            {
                this.txField = value;
            }
        }

        public int Fee
        {
            get
            {
                return this.feeField;
            }
            set
            {
                this.feeField = value;
            }
        }

        /// <summary>
        /// Total is stored, not computed: setting Tax to 100 and Interest to 5 leaves Total at 0
        /// until it is set too.
        /// </summary>
        public int Total
        {
            get
            {
                return this.totField;
            }
            set
            {
                this.totField = value;
            }
        }

        public int Penalty
        {
            get
            {
                return this.penField;
            }
            set
            {
                this.penField = value;
            }
        }
    }
}

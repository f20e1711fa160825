/*
 * Plain container for the six int amounts that GSTR8_TaxPay exposes as Igst: Other, Interest, Tax,
 * Fee, Total and Penalty. Each is backed by one private field with no checks, so negative numbers
 * and any other int value are accepted as given.
 */
namespace ELDABEX.API.GSTR8
{
    public class GSTR8_Igst
    {

        private int othField;

        private int intrField;

        /// <summary>
        /// The amounts are ints, so a double such as 12.75 must be cast in, and (int)12.75
        /// truncates to 12; values above 2,147,483,647 do not fit.
        /// </summary>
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

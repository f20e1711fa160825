/*
 * Holds one item's rate, taxable value and four tax amounts (IGST, CGST, SGST and cess, going by
 * the field names). GSTR2items exposes it under the itm_det key.
 */
namespace ELDABEX.API.GSTR2
{
    public class item_details
    {
        /// <summary>
        /// Nothing derives the amounts from rt and txval or checks them against each other, so with
        /// rt 18 and txval 1000, iamt keeps whatever value was set rather than a computed one.
        /// </summary>
        private double rate;
        /// <summary>
        /// Unset values read 0, so a missing taxable value cannot be told apart from a zero one.
        /// </summary>
        private double taxableValue;
        private double igstAmount;
        private double cgstAmount;
        private double sgstAmount;
        private double cessAmount;

        public item_details()
        {
        }

        public double rt
        {
            get
            {
                return this.rate;
            }
            set
            {
                this.rate = value;
            }
        }

        public double txval
        {
            get
            {
                return this.taxableValue;
            }
            set
            {
                this.taxableValue = value;
            }
        }

        public double iamt
        {
            get
            {
                return this.igstAmount;
            }
            set
            {
                this.igstAmount = value;
            }
        }

        public double camt
        {
            get
            {
                return this.cgstAmount;
            }
            set
            {
                this.cgstAmount = value;
            }
        }

        public double samt
        {
            get
            {
                return this.sgstAmount;
            }
            set
            {
                this.sgstAmount = value;
            }
        }

        public double csamt
        {
            get
            {
                return this.cessAmount;
            }
            set
            {
                this.cessAmount = value;
            }
        }
    }
}

/*
 * Holds five double amounts for the iamt property of GSTR9_RECORDS_Table9; it is the widest of the
 * per-amount records there, carrying tax_paid_itc_iamt, tax_paid_itc_camt and tax_paid_itc_samt
 * besides txpyble and txpaid_cash.
 */
namespace ELDABEX.API.GSTR9
{
    public class GSTR9_RECORDS_Iamt
    {
        /// <summary>
        /// All fields start at 0.0, and no property relates to another; for example, txpyble of 100
        /// with txpaid_cash of 60 is kept as given, with nothing checked against the tax_paid_itc
        /// values.
        /// </summary>
        private double _txpyble = 0.0;
        private double _txpaidCash = 0.0;
        private double _taxPaidItcIamt = 0.0;
        private double _taxPaidItcCamt = 0.0;
        private double _taxPaidItcSamt = 0.0;

        public double txpyble
        {
            get
            {
                return _txpyble;
            }
            set
            {
                _txpyble = value;
            }
        }
        public double txpaid_cash
        {
            get
            {
                return _txpaidCash;
            }
            set
            {
                _txpaidCash = value;
            }
        }
        public double tax_paid_itc_iamt
        {
            get
            {
                return _taxPaidItcIamt;
            }
            set
            {
                _taxPaidItcIamt = value;
            }
        }
        public double tax_paid_itc_camt
        {
            get
            {
                return _taxPaidItcCamt;
            }
            set
            {
                _taxPaidItcCamt = value;
            }
        }
        public double tax_paid_itc_samt
        {
            get
            {
                return _taxPaidItcSamt;
            }
            set
            {
                _taxPaidItcSamt = value;
            }
        }
    }
}

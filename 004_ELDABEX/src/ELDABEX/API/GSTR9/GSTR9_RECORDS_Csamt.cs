/*
 * Holds three double amounts for the csamt property of GSTR9_RECORDS_Table9; it matches
 * GSTR9_RECORDS_Camt except that tax_paid_itc_csamt takes the place of tax_paid_itc_iamt and
 * tax_paid_itc_camt.
 */
namespace ELDABEX.API.GSTR9
{
    public class GSTR9_RECORDS_Csamt
    {
        /// <summary>
        /// All three start at 0.0, so an unset amount and a real zero look alike.
        /// </summary>
        private double _txpyble = 0.0;
        private double _txpaidCash = 0.0;
        private double _taxPaidItcCsamt = 0.0;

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
        public double tax_paid_itc_csamt
        {
            get
            {
                return _taxPaidItcCsamt;
            }
            set
            {
                _taxPaidItcCsamt = value;
            }
        }
    }
}

/*
 * Holds four double amounts for the samt property of GSTR9_RECORDS_Table9; compared with
 * GSTR9_RECORDS_Camt, it has tax_paid_itc_samt where that class has tax_paid_itc_camt.
 */
namespace ELDABEX.API.GSTR9
{
    public class GSTR9_RECORDS_Samt
    {
        /// <summary>
        /// All four start at 0.0 and are written as given by their setters; no property is derived
        /// from the others, so txpyble is not the sum of the paid amounts.
        /// </summary>
        private double _txpyble = 0.0;
        private double _txpaidCash = 0.0;
        private double _taxPaidItcIamt = 0.0;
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

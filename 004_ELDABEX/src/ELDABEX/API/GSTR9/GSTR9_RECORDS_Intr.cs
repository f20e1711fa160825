/*
 * Holds txpyble and txpaid_cash as two doubles for the intr property of GSTR9_RECORDS_Table9, each
 * starting at 0.0; GSTR9_RECORDS_Tee, GSTR9_RECORDS_Pen and GSTR9_RECORDS_Other3 have these same
 * two members but are separate types.
 */
namespace ELDABEX.API.GSTR9
{
    public class GSTR9_RECORDS_Intr
    {
        private double _txpyble = 0.0;
        private double _txpaidCash = 0.0;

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
    }
}

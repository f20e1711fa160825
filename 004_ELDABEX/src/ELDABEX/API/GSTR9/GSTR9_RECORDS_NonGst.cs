/*
 * Holds a single double, txval, with plain accessors and no checks. Any value is stored; an unset
 * value reads as 0.0.
 */
namespace ELDABEX.API.GSTR9
{
    public class GSTR9_RECORDS_NonGst
    {
        #region "Variables"
        private double _txval;
       #endregion
        #region"Properties"
        public double txval
        {
            get
            {
                return _txval;
            }
            set
            {
                _txval = value;
            }
        }
        #endregion
    }
}

/*
 * Holds a single double, txval, with a plain getter and setter. If it is never set, it reads as
 * 0.0.
 */
namespace ELDABEX.API.GSTR9
{
    public class GSTR9_RECORDS_Exmt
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

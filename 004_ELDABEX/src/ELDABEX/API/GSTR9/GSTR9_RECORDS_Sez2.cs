/*
 * Holds one double, txval, with a plain getter and setter. It reads as 0.0 until a value is
 * assigned.
 */
namespace ELDABEX.API.GSTR9
{
    public class GSTR9_RECORDS_Sez2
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

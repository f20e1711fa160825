/*
 * Holds one double, txval, behind a plain get and set property. It reads as 0.0 until it is
 * assigned.
 */
namespace ELDABEX.API.GSTR9
{
    public class GSTR9_RECORDS_Nil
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

/*
 * Holds one double, txval, for the sez slot of GSTR9_CALRCDS_Table5; it starts at 0.0.
 */
namespace ELDABEX.API.GSTR9
{
    public class GSTR9_CALRCDS_Sez2
    {
        private double _txval;
        public double txval
        {
            get
            {
                return this._txval;
            }
            set
            {
                this._txval = value;
            }
        }
    }
}

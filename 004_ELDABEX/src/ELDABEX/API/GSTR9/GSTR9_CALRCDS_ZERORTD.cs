/*
 * Holds one double, txval, for the zero_rtd slot of GSTR9_CALRCDS_Table5; it reads 0.0 until set.
 */
namespace ELDABEX.API.GSTR9
{
    public class GSTR9_CALRCDS_ZeroRtd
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

/*
 * Holds a single double, txval, which starts at 0.0 and is stored as set, without checks.
 */
namespace ELDABEX.API.GSTR9
{
    public class GSTR9_CALRCDS_Exmt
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

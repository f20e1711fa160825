/*
 * Wraps a single double, txval, which reads 0.0 until set and accepts any double value.
 */
namespace ELDABEX.API.GSTR9
{
    public class GSTR9_CALRCDS_NonGst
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

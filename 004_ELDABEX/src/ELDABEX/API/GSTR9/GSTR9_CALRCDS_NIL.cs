/*
 * Carries one double, txval, which defaults to 0.0 and is stored unchanged by its setter.
 */
namespace ELDABEX.API.GSTR9
{
    public class GSTR9_CALRCDS_Nil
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

/*
 * Stores iamt, camt and samt as doubles in the same shape as GSTR9_CALRCDS_Tran1, but as its own
 * class with no shared base, so the two are not interchangeable.
 */
namespace ELDABEX.API.GSTR9
{
    public class GSTR9_CALRCDS_Tran2
    {
        /// <summary>
        /// Unset amounts read 0.0, and negatives and NaN are kept as set.
        /// </summary>
        private double _iamt;
        private double _camt;
        private double _samt;
        public double iamt
        {
            get
            {
                return this._iamt;
            }
            set
            {
                this._iamt = value;
            }
        }
        public double camt
        {
            get
            {
                return this._camt;
            }
            set
            {
                this._camt = value;
            }
        }
        public double samt
        {
            get
            {
                return this._samt;
            }
            set
            {
                this._samt = value;
            }
        }
    }
}

/*
 * Stores five double amounts, txval, iamt, camt, samt and csamt, for the rchrg slot of
 * GSTR9_CALRCDS_Table5; GSTR9_CALRCDS_Table4 uses a different type for its own rchrg. Each
 * property is a direct read and write of one field.
 */
namespace ELDABEX.API.GSTR9
{
    public class GSTR9_CALRCDS_Rchrg2
    {
        /// <summary>
        /// Fields default to 0.0 and take any double, negative or NaN included.
        /// </summary>
        private double _txval;
        private double _iamt;
        private double _camt;
        private double _samt;
        private double _csamt;
        /// <summary>
        /// txval is not tied to the other amounts, so updating it leaves them as they were.
        /// </summary>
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
        public double csamt
        {
            get
            {
                return this._csamt;
            }
            set
            {
                this._csamt = value;
            }
        }
    }
}

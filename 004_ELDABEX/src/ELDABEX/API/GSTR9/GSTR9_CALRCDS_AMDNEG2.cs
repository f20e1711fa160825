/*
 * Carries the same five double amounts as GSTR9_CALRCDS_AmdNeg, txval, iamt, camt, samt and csamt,
 * but is a separate class with no shared base. For that reason GSTR9_CALRCDS_Table5 takes this
 * type for amd_neg, while GSTR9_CALRCDS_Table4 takes the other.
 */
namespace ELDABEX.API.GSTR9
{
    public class GSTR9_CALRCDS_AmdNeg2
    {
        /// <summary>
        /// Fields default to 0.0, and the setters store values unchanged, so negative or NaN
        /// amounts pass through as given.
        /// </summary>
        private double _txval;
        private double _iamt;
        private double _camt;
        private double _samt;
        private double _csamt;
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

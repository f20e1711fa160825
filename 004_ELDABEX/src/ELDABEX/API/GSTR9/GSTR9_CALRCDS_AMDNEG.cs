/*
 * Holds five double amounts, txval, iamt, camt, samt and csamt, for the amd_neg slot of
 * GSTR9_CALRCDS_Table4. Each property reads and writes its own private field directly, with no
 * validation or rounding.
 */
namespace ELDABEX.API.GSTR9
{
    public class GSTR9_CALRCDS_AmdNeg
    {
        /// <summary>
        /// A new instance starts every amount at 0.0, so an amount never set reads the same as one
        /// set to zero.
        /// </summary>
        private double _txval;
        private double _iamt;
        private double _camt;
        private double _samt;
        private double _csamt;
        /// <summary>
        /// Any double is accepted, including negative values, NaN and infinities.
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

/*
 * Stores five double amounts, txval, iamt, camt, samt and csamt, for the amd_pos slot of
 * GSTR9_CALRCDS_Table4. Every property is a direct pass-through to a private field, with no
 * checks.
 */
namespace ELDABEX.API.GSTR9
{
    public class GSTR9_CALRCDS_AmdPos
    {
        /// <summary>
        /// Doubles are binary floating point, so summing amounts such as 0.1 and 0.2 yields
        /// 0.30000000000000004; this class does no rounding.
        /// </summary>
        private double _txval;
        private double _iamt;
        private double _camt;
        private double _samt;
        private double _csamt;
        /// <summary>
        /// Reads 0.0 until set.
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

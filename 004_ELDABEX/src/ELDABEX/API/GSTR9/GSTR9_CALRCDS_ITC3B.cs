/*
 * Stores four doubles, iamt, camt, samt and csamt, in the same shape as GSTR9_CALRCDS_Isd but as a
 * separate class. The properties are plain pass-throughs.
 */
namespace ELDABEX.API.GSTR9
{
    public class GSTR9_CALRCDS_Itc3b
    {
        /// <summary>
        /// Values are kept as given: negative amounts, NaN and infinities are not rejected, and no
        /// rounding is applied.
        /// </summary>
        private double _iamt;
        private double _camt;
        private double _samt;
        private double _csamt;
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

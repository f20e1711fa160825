/*
 * Stores five double amounts, txval, iamt, camt, samt and csamt, for the cr_nt slot of
 * GSTR9_CALRCDS_Table4. Every property simply copies to and from its backing field.
 */
namespace ELDABEX.API.GSTR9
{
    public class GSTR9_CALRCDS_CrNt
    {
        /// <summary>
        /// No sign rule is kept: a negative or positive value is stored unchanged, and an unset
        /// field reads 0.0.
        /// </summary>
        private double _txval;
        private double _iamt;
        private double _camt;
        private double _samt;
        private double _csamt;
        /// <summary>
        /// Values are not rounded, so a value set as 10.005 stays as its nearest double rather than
        /// becoming 10.01.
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

/*
 * Stores five double amounts, txval, iamt, camt, samt and csamt, for the dr_nt slot of
 * GSTR9_CALRCDS_Table4. Its properties only read and write private fields.
 */
namespace ELDABEX.API.GSTR9
{
    public class GSTR9_CALRCDS_DrNt
    {
        /// <summary>
        /// An unset amount reads 0.0, which cannot be told apart from an explicit zero.
        /// </summary>
        private double _txval;
        private double _iamt;
        private double _camt;
        private double _samt;
        private double _csamt;
        /// <summary>
        /// No value is derived: txval is not computed from the other four amounts, nor they from
        /// it, so each must be set on its own.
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

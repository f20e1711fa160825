/*
 * Carries txval, iamt, camt, samt and csamt as doubles for the cr_nt slot of GSTR9_CALRCDS_Table5.
 * It has the same members as GSTR9_CALRCDS_CrNt but is a separate type, so the two are not
 * interchangeable.
 */
namespace ELDABEX.API.GSTR9
{
    public class GSTR9_CALRCDS_CrNt2
    {
        /// <summary>
        /// All five fields default to 0.0 and accept any double without checks.
        /// </summary>
        private double _txval;
        private double _iamt;
        private double _camt;
        private double _samt;
        private double _csamt;
        /// <summary>
        /// Setting txval does not change iamt, camt, samt or csamt; nothing here keeps the amounts
        /// consistent with each other.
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

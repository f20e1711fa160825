/*
 * Holds the same five double amounts as GSTR9_CALRCDS_AmdPos, for the amd_pos slot of
 * GSTR9_CALRCDS_Table5. Because it is a distinct class, an AmdPos instance cannot be assigned
 * there.
 */
namespace ELDABEX.API.GSTR9
{
    public class GSTR9_CALRCDS_AmdPos2
    {
        /// <summary>
        /// Each field starts at 0.0, so a freshly built object and one whose amounts were set to
        /// zero look identical.
        /// </summary>
        private double _txval;
        private double _iamt;
        private double _camt;
        private double _samt;
        private double _csamt;
        /// <summary>
        /// The setter keeps the value as given, negative numbers and NaN included.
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

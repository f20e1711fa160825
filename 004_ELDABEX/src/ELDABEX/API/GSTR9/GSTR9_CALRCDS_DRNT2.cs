/*
 * Holds five independent double amounts, txval, iamt, camt, samt and csamt, for the dr_nt slot of
 * GSTR9_CALRCDS_Table5. It mirrors GSTR9_CALRCDS_DrNt member for member but shares no base type
 * with it.
 */
namespace ELDABEX.API.GSTR9
{
    public class GSTR9_CALRCDS_DrNt2
    {
        /// <summary>
        /// Fields start at 0.0, and the setters accept negatives, NaN and infinities unchanged.
        /// </summary>
        private double _txval;
        private double _iamt;
        private double _camt;
        private double _samt;
        private double _csamt;
        /// <summary>
        /// Because the value is a double, it keeps only about 15 to 17 significant digits, so very
        /// large totals lose their fractional part.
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

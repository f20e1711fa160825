/*
 * Holds five double values (txval, iamt, camt, samt and csamt) in a mutable object with plain get
 * and set access. GSTR9_RECORDS_Table4 holds it through its sub_totalIL property.
 */
namespace ELDABEX.API.GSTR9
{
    /// <summary>
    /// No totals are computed in this class. The caller must work out and assign each of the five
    /// values, and they do not follow later changes elsewhere.
    /// </summary>
    public class GSTR9_RECORDS_SubTotalIL
    {
        #region "Variables"
        private double _txval;
        private double _iamt;
        private double _camt;
        private double _samt;
        private double _csamt;
       #endregion
        #region"Properties"
        /// <summary>
        /// The setter stores any double unchanged, and a value never set reads as 0.0.
        /// </summary>
        public double txval
        {
            get
            {
                return _txval;
            }
            set
            {
                _txval = value;
            }
        }

        public double iamt
        {
            get
            {
                return _iamt;
            }
            set
            {
                _iamt = value;
            }
        }

        public double camt
        {
            get
            {
                return _camt;
            }
            set
            {
                _camt = value;
            }
        }

        public double samt
        {
            get
            {
                return _samt;
            }
            set
            {
                _samt = value;
            }
        }

        public double csamt
        {
            get
            {
                return _csamt;
            }
            set
            {
                _csamt = value;
            }
        }
        #endregion
    }
}

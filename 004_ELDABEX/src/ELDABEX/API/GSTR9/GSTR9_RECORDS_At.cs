/*
 * Holds five double values (txval, iamt, camt, samt and csamt) as a mutable object with plain
 * accessors and no checks. GSTR9_RECORDS_Table4 refers to an instance through its at property.
 */
namespace ELDABEX.API.GSTR9
{
    public class GSTR9_RECORDS_At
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
        /// The setter keeps whatever double it receives, including a negative one, NaN or infinity.
        /// Reading before any set returns 0.0, which looks the same as an explicit zero.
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

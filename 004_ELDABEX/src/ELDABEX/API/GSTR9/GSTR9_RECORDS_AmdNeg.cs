/*
 * Holds five double values for one record (txval, iamt, camt, samt and csamt) as a mutable object
 * with plain get and set access and no logic of its own. GSTR9_RECORDS_Table4 reaches instances of
 * it through its amd_neg property.
 */
namespace ELDABEX.API.GSTR9
{
    public class GSTR9_RECORDS_AmdNeg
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
        /// Setters store the value unchanged, so negative numbers, NaN and infinity are all
        /// accepted. A property never set reads back as 0.0, the default for double.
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

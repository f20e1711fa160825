/*
 * Holds five double values (txval, iamt, camt, samt and csamt) as a mutable object with plain
 * accessors and no behaviour. GSTR9_RECORDS_Table4 keeps a reference to it in its db_nt property.
 */
namespace ELDABEX.API.GSTR9
{
    public class GSTR9_RECORDS_DbNt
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
        /// Setters accept any double without checks, so negative numbers, NaN and infinity pass
        /// through. Properties never set read back as 0.0, the default for double.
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

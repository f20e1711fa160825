/*
 * Holds five double values (txval, iamt, camt, samt and csamt) in a mutable object with plain
 * accessors and no behaviour. GSTR9_RECORDS_Table4 keeps a reference to it in its amd_pos
 * property.
 */
namespace ELDABEX.API.GSTR9
{
    public class GSTR9_RECORDS_AmdPos
    {
        #region "Variables"
        private double _txval;
        private double _iamt;
        private double _camt;
        private double _samt;
        private double _csamt;
        #endregion
        #region"Properties"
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

        /// <summary>
        /// These are doubles, so totals built from them may not be exact: 0.1 plus 0.2 gives
        /// 0.30000000000000004, and an == comparison after adding can fail.
        /// </summary>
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

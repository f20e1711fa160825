/*
 * Stores five double values (txval, iamt, camt, samt and csamt) behind plain get and set
 * properties, with no checks and no computation. GSTR9_RECORDS_Table4 refers to an instance
 * through its sup_adv property.
 */
namespace ELDABEX.API.GSTR9
{
    public class GSTR9_RECORDS_SupAdv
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
        /// Values are doubles, so arithmetic on them is inexact: 0.1 plus 0.2 gives
        /// 0.30000000000000004. A value never set reads back as 0.0, the same as an explicit zero.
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

/*
 * Holds five double values (txval, iamt, camt, samt and csamt) in a mutable object with plain get
 * and set access and no logic. GSTR9_RECORDS_Table4 refers to an instance through its rchrg
 * property.
 */
namespace ELDABEX.API.GSTR9
{
    public class GSTR9_RECORDS_Rchrg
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
        /// These are doubles, so sums are inexact: 0.1 plus 0.2 gives 0.30000000000000004. Compare
        /// totals with a tolerance, not with ==.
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

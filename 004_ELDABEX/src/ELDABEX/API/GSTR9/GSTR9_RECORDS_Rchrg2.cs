/*
 * Stores five double values (txval, iamt, camt, samt and csamt) behind plain get and set
 * properties with no computation.
 */
namespace ELDABEX.API.GSTR9
{
    /// <summary>
    /// Has the same members as GSTR9_RECORDS_Rchrg but is a separate type, so an instance of one
    /// cannot be used where the other is expected. Data has to be copied property by property
    /// across all five values.
    /// </summary>
    public class GSTR9_RECORDS_Rchrg2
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
        /// Unset values read as 0.0, and the setters keep any double unchanged, including negative
        /// numbers and NaN.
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

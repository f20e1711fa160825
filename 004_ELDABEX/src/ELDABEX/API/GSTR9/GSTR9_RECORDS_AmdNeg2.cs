/*
 * Stores five double values (txval, iamt, camt, samt and csamt) behind plain get and set
 * properties, with no checks and no computation.
 */
namespace ELDABEX.API.GSTR9
{
    /// <summary>
    /// Has the same members as GSTR9_RECORDS_AmdNeg but is a separate type, so an instance of one
    /// cannot be assigned where the other is expected. Moving data between them means copying each
    /// of the five properties by hand.
    /// </summary>
    public class GSTR9_RECORDS_AmdNeg2
    {
        #region "Variables"
            /// <summary>
            /// Unset fields stay at 0.0, so a zero read back cannot be told apart from a value that
            /// was never set.
            /// </summary>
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

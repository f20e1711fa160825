/*
 * Stores five double values (txval, iamt, camt, samt and csamt) with plain get and set properties
 * and nothing more.
 */
namespace ELDABEX.API.GSTR9
{
    /// <summary>
    /// Has the same layout as GSTR9_RECORDS_DbNt but is a distinct type, so neither can be assigned
    /// to the other. Copying between them means setting txval, iamt, camt, samt and csamt
    /// individually.
    /// </summary>
    public class GSTR9_RECORDS_DbNt2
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
        /// A value never assigned reads as 0.0, so a zero here may mean either an explicit zero or
        /// a value that was never set.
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

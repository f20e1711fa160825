/*
 * Stores five double values (txval, iamt, camt, samt and csamt) with plain get and set properties
 * and nothing else.
 */
namespace ELDABEX.API.GSTR9
{
    /// <summary>
    /// Has the same layout as GSTR9_RECORDS_AmdPos but is a distinct type, so neither converts to
    /// the other. Code that fills one from the other has to copy txval, iamt, camt, samt and csamt
    /// one by one.
    /// </summary>
    public class GSTR9_RECORDS_AmdPos2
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
        /// A value that is never assigned reads as 0.0, and any double, including a negative one or
        /// NaN, is stored as given.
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

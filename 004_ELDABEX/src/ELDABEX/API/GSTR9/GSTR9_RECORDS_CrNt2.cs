/*
 * Stores five double values (txval, iamt, camt, samt and csamt) behind plain get and set
 * properties with no computation.
 */
namespace ELDABEX.API.GSTR9
{
    /// <summary>
    /// Has the same members as GSTR9_RECORDS_CrNt but is a separate type, so an instance of one
    /// cannot stand in for the other. Moving data across means assigning each of the five
    /// properties.
    /// </summary>
    public class GSTR9_RECORDS_CrNt2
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
        /// An unassigned value reads as 0.0, and any double, negative or NaN included, is stored
        /// unchanged.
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

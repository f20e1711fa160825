/*
 * Holds five double values (txval, iamt, camt, samt and csamt) as a mutable object with plain
 * accessors. GSTR9_RECORDS_Table4 keeps a reference to it in its sub_totalAG property.
 */
namespace ELDABEX.API.GSTR9
{
    /// <summary>
    /// Nothing here sums anything: each value is whatever the caller assigns. If other records
    /// change, these numbers stay as they were until they are set again.
    /// </summary>
    public class GSTR9_RECORDS_SubTotalAG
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
        /// An unassigned value reads as 0.0, and any double, negative or NaN included, is stored as
        /// given.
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

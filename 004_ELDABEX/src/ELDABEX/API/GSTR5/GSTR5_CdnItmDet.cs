/*
 * Holds the rate and amount doubles for one GSTR5_CdnItm entry. All six values are stored as set
 * and default to 0. None is derived from another, so the caller keeps txval, rt and the tax
 * amounts consistent.
 */
namespace ELDABEX.API.GSTR5
{
    public class GSTR5_CdnItmDet
    {
        #region  PRIVATE VARIABLES

        /// <summary>
        /// GSTR5_CdnurItmDet keeps only rt, txval, iamt and csamt, while this class also carries
        /// camt and samt. Code that copies from this class into the other has no place for those
        /// two values.
        /// </summary>
        private double m_rt, m_txval, m_iamt, m_camt, m_samt, m_csamt;


        #endregion

        #region  INITIALIZE OBJECTS

        public GSTR5_CdnItmDet()
        {
        }

        #endregion

        #region PROPERTIES

        public double rt
        {
            get
            {
                return m_rt;
            }
            set
            {
                m_rt = value;
            }
        }

        public double txval
        {
            get
            {
                return m_txval;
            }
            set
            {
                m_txval = value;
            }
        }

        public double iamt
        {
            get
            {
                return m_iamt;
            }
            set
            {
                m_iamt = value;
            }
        }

        public double camt
        {
            get
            {
                return m_camt;
            }
            set
            {
                m_camt = value;
            }
        }

        public double samt
        {
            get
            {
                return m_samt;
            }
            set
            {
                m_samt = value;
            }
        }
        public double csamt
        {
            get
            {
                return m_csamt;
            }
            set
            {
                m_csamt = value;
            }
        }

        #endregion

    }
}

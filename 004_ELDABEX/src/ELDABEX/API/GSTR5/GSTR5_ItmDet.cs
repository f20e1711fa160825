/*
 * Holds the rate and amount doubles for one GSTR5_Itm: rt, txval, csamt and iamt. Each is stored
 * as set and defaults to 0. iamt and csamt are never computed from rt and txval here, so the
 * caller must keep them consistent.
 */
namespace ELDABEX.API.GSTR5
{
    public class GSTR5_ItmDet
    {
        #region  PRIVATE VARIABLES
        
        /// <summary>
        /// The fields are declared in a different order from GSTR5_CdnurItmDet, but the four names
        /// and types match, so values can be copied across property by property.
        /// </summary>
        private double m_rt, m_txval, m_csamt,m_iamt;

        #endregion

        #region  INITIALIZE OBJECTS

        public GSTR5_ItmDet()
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

        #endregion

    }
}

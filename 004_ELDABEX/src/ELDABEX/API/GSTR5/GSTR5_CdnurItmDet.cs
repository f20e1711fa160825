/*
 * Holds the rate and amounts for one GSTR5_CdnurItm: rt, txval, iamt and csamt, with no camt or
 * samt fields. The values are stored as set, default to 0 and are not derived from each other.
 */
namespace ELDABEX.API.GSTR5
{
    public class GSTR5_CdnurItmDet 
    {
        #region  PRIVATE VARIABLES

        /// <summary>
        /// Only four doubles exist here. Copying a GSTR5_CdnItmDet into this class keeps its rt,
        /// txval, iamt and csamt but drops camt and samt.
        /// </summary>
        private double m_rt, m_txval, m_iamt, m_csamt;


        #endregion

        #region  INITIALIZE OBJECTS

        public GSTR5_CdnurItmDet()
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

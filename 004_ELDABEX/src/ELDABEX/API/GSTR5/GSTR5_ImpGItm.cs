/*
 * Holds one row of GSTR5_ImpG.itms: the doubles rt, txval, iamt and csamt, an elg string, and the
 * doubles tx_i and tx_cs. Every property is a plain store, so tx_i and tx_cs are not derived from
 * iamt, csamt or elg, and iamt is not computed from rt and txval. A new instance has elg null and
 * every double at 0.
 */
namespace ELDABEX.API.GSTR5
{
    public class GSTR5_ImpGItm 
    {

        #region  PRIVATE VARIABLES
       
        private double m_rt, m_txval, m_iamt, m_csamt;
        /// <summary>
        /// elg is a free string, and no set of allowed values is checked here.
        /// </summary>
        private string m_elg;
        /// <summary>
        /// tx_i and tx_cs are kept apart from iamt and csamt. Setting one pair leaves the other at
        /// whatever it held, which is 0 by default.
        /// </summary>
        private double m_tx_i, m_tx_cs;

        #endregion

        #region  INITIALIZE OBJECTS

        public GSTR5_ImpGItm()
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

        public string elg
        {
            get
            {
                return m_elg;
            }
            set
            {
                m_elg = value;
            }
        }

        public double tx_i
        {
            get
            {
                return m_tx_i;
            }
            set
            {
                m_tx_i = value;
            }
        }

        public double tx_cs
        {
            get
            {
                return m_tx_cs;
            }
            set
            {
                m_tx_cs = value;
            }
        }
        #endregion

    }
}

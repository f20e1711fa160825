/*
 * Groups GSTR5_CdnNt notes under one ctin and cfs pair, in the same shape GSTR5_B2b uses for
 * invoices. The properties are plain stores. nt is null until a list is set, and the getter hands
 * back that same list object, so changes made through it reach this instance.
 */
using System.Collections.Generic;

namespace ELDABEX.API.GSTR5
{
    public class GSTR5_Cdn
    {
        #region  PRIVATE VARIABLES

        private string m_ctin, m_cfs;
        private List<GSTR5_CdnNt> m_nt;


        #endregion

        #region  INITIALIZE OBJECTS

        public GSTR5_Cdn()
        {
        }

        #endregion

        #region PROPERTIES

        public string ctin
        {
            get
            {
                return m_ctin;
            }
            set
            {
                m_ctin = value;
            }
        }

        public string cfs
        {
            get
            {
                return m_cfs;
            }
            set
            {
                m_cfs = value;
            }
        }
        public List<GSTR5_CdnNt> nt
        {
            get
            {
                return m_nt;
            }
            set
            {
                m_nt = value;
            }
        }

        #endregion

    }
}

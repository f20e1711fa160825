/*
 * Groups GSTR5_Inv records under one pos string. The chain continues from GSTR5_Inv to GSTR5_Itm
 * and then to GSTR5_ItmDet. Both properties are plain stores with no checks, and inv is null on a
 * new instance until a list is set.
 */
using System.Collections.Generic;

namespace ELDABEX.API.GSTR5
{
    public class GSTR5_B2cl 
    {
        #region  PRIVATE VARIABLES

        private string m_pos;
        private List<GSTR5_Inv> m_inv;


        #endregion

        #region  INITIALIZE OBJECTS

        public GSTR5_B2cl()
        {
        }

        #endregion

        #region PROPERTIES

        public string pos
        {
            get
            {
                return m_pos;
            }
            set
            {
                m_pos = value;
            }
        }

        public List<GSTR5_Inv> inv
        {
            get
            {
                return m_inv;
            }
            set
            {
                m_inv = value;
            }
        }

        #endregion

    }
}

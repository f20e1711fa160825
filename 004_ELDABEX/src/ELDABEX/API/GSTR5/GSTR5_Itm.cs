/*
 * Pairs an int num with one GSTR5_ItmDet, as one entry of GSTR5_Inv.itms. num defaults to 0 and
 * itm_det to null. Nothing checks that num values are unique or in order within a list.
 */
namespace ELDABEX.API.GSTR5
{
    public class GSTR5_Itm 
    {
        #region  PRIVATE VARIABLES
        
        private int m_num;
        private GSTR5_ItmDet m_itm_det;

        #endregion

        #region  INITIALIZE OBJECTS

        public GSTR5_Itm()
        {
        }

        #endregion

        #region PROPERTIES
        public int num
        {
            get
            {
                return m_num;
            }
            set
            {
                m_num = value;
            }
        }

        public GSTR5_ItmDet itm_det
        {
            get
            {
                return m_itm_det;
            }
            set
            {
                m_itm_det = value;
            }
        }

        #endregion

    }
}

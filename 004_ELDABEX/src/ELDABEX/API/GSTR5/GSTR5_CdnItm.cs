/*
 * Pairs an int num with one GSTR5_CdnItmDet holding the amounts, as one entry of GSTR5_CdnNt.itms.
 * num defaults to 0 and itm_det to null. Nothing here checks that the num values in a list are
 * unique or in order.
 */
namespace ELDABEX.API.GSTR5
{
    public class GSTR5_CdnItm
    {
        #region  PRIVATE VARIABLES
        
        private int m_num;
        private GSTR5_CdnItmDet m_itm_det;
        

        #endregion

        #region  INITIALIZE OBJECTS

        public GSTR5_CdnItm()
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

        public GSTR5_CdnItmDet itm_det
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

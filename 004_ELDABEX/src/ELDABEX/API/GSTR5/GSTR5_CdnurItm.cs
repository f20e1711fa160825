/*
 * Pairs an int num with one GSTR5_CdnurItmDet, as one entry of GSTR5_Cdnur.itms. It mirrors
 * GSTR5_CdnItm but points at the smaller detail class. num defaults to 0 and itm_det to null, and
 * num is not checked for uniqueness.
 */
namespace ELDABEX.API.GSTR5
{
    public class GSTR5_CdnurItm 
    {
        #region  PRIVATE VARIABLES
        
        private int m_num;
        private GSTR5_CdnurItmDet m_itm_det;


        #endregion

        #region  INITIALIZE OBJECTS

        public GSTR5_CdnurItm()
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

        public GSTR5_CdnurItmDet itm_det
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

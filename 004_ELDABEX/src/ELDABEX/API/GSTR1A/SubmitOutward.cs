/*
 * Holds a gstin and a ret_period as plain strings with explicit backing fields; neither value is
 * checked for format or null.
 */
namespace ELDABEX.API.GSTR1A
{
    public class SubmitOutward
    {
        #region Private Variable
        private string _gstin;
        private string _ret_period;
        #endregion
        #region Public Variable
        public string gstin
        {
            get { return _gstin; }
            set { _gstin = value; }
        }
        public string ret_period
        {
            get { return _ret_period; }
            set { _ret_period = value; }
        }
        #endregion
    }
}

/*
 * Holds a single integer error code; with no constructor declared, the default one leaves it at 0.
 */
namespace GSTAPIUtility.ewaybillapi.Model
{
    public class Error
    {

        private int _errorCodes;
        public int errorCodes
        {
            get { return _errorCodes; }
            set { _errorCodes = value; }
        }

    }
}

/*
 * Holds a consolidated response: status, cEwbNo and cEWBDate, errorCodes and errorDesc, and a
 * further string resjson. All six are strings behind plain get/set properties, null until set.
 */
namespace GSTAPIUtility.ewaybillapi.Model
{
    public partial class CONS_EBILLGEN_RESPONSE
    {
        private string _status;

        public string status
        {
            get { return _status; }
            set { _status = value; }
        }

        /// <summary>
        /// cEwbNo is a string here, unlike the long ewbNo of the request entries, so its digits
        /// stay exactly as set, leading zeros included.
        /// </summary>
        private string _cEwbNo;

        public string cEwbNo
        {
            get { return _cEwbNo; }
            set { _cEwbNo = value; }
        }

        private string _cEWBDate;

        public string cEWBDate
        {
            get { return _cEWBDate; }
            set { _cEWBDate = value; }
        }

        private string _errorCodes;

        public string errorCodes
        {
            get { return _errorCodes; }
            set { _errorCodes = value; }
        }

        private string _errorDesc;

        public string errorDesc
        {
            get { return _errorDesc; }
            set { _errorDesc = value; }
        }

        private string _resjson;

        public string resjson
        {
            get { return _resjson; }
            set { _resjson = value; }
        }
    }
}

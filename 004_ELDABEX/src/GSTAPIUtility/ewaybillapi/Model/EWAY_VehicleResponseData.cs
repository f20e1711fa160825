/*
 * Holds the reply to a vehicle update as six string properties: a raw string, a status, two dates,
 * and an error code and description, with no parsing of any value.
 */
namespace GSTAPIUtility.ewaybillapi.Model
{
    public partial class EWAY_VehicleResponseData
    {
        public EWAY_VehicleResponseData()
        {
        }

        private string _resjson;
        public string resjson
        {
            get { return _resjson; }
            set { _resjson = value; }
        }

        private string _status;
        public string status
        {
            get { return _status; }
            set { _status = value; }
        }

        /// <summary>
        /// Both dates stay as the text supplied, so comparing them or doing arithmetic on them
        /// needs parsing by the caller.
        /// </summary>
        private string _vehUpdDate;
        public string vehUpdDate
        {
            get { return _vehUpdDate; }
            set { _vehUpdDate = value; }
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

        private string _validUpto;
        public string validUpto
        {
            get { return _validUpto; }
            set { _validUpto = value; }
        }
    }
}

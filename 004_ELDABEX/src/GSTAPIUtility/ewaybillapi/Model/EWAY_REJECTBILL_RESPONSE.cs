/*
 * Holds the result of a reject call: a status string, the number as a 64-bit integer, a date
 * string, error code and description strings, and a raw string, each behind a plain getter and
 * setter.
 */
using System;

namespace GSTAPIUtility.ewaybillapi.Model
{
    public class EWAY_REJECTBILL_RESPONSE
    {
        public EWAY_REJECTBILL_RESPONSE()
        {
        }

        private String _status;
        public String status
        {
            get { return _status; }
            set { _status = value; }
        }

        /// <summary>
        /// This is an Int64 here, while the reject request keeps the number as a string; an unset
        /// value reads 0.
        /// </summary>
        private Int64 _ewayBillNo;
        public Int64 ewayBillNo
        {
            get { return _ewayBillNo; }
            set { _ewayBillNo = value; }
        }

        private String _ewbRejectedDate;
        public String ewbRejectedDate
        {
            get { return _ewbRejectedDate; }
            set { _ewbRejectedDate = value; }
        }

        private String _errorCodes;
        public String errorCodes
        {
            get { return _errorCodes; }
            set { _errorCodes = value; }

        }

        private String _errorDesc;
        public String errorDesc
        {
            get { return _errorDesc; }
            set { _errorDesc = value; }

        }

        private String _resjson;
        public String resjson
        {
            get { return _resjson; }
            set { _resjson = value; }

        }
    }

}

/*
 * Holds the outcome of a cancellation as six string properties, each a private field behind a
 * plain getter and setter; nothing is parsed or checked, so the number and date stay as the text
 * that was set.
 */
using System;

namespace GSTAPIUtility.ewaybillapi.Model
{
    public class EWAY_Cancellation_RESPONSE
    {
        public EWAY_Cancellation_RESPONSE()
        {
        }

        private String _status;
        public String status
        {
            get { return _status; }
            set { _status = value; }
        }

        /// <summary>
        /// This number is a string here, while the cancellation request holds it as a long, so
        /// matching the two needs parsing.
        /// </summary>
        private String _ewayBillNo;
        public String ewayBillNo
        {
            get { return _ewayBillNo; }
            set { _ewayBillNo = value; }
        }

        private String _cancelDate;
        public String cancelDate
        {
            get { return _cancelDate; }
            set { _cancelDate = value; }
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

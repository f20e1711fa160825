/*
 * Holds one string property for a reject request; unlike the 64-bit field in the reject response,
 * the number is text here.
 */
using System;

namespace GSTAPIUtility.ewaybillapi.Model
{
    public class EWAY_REJECTBILL_REQUEST
    {
        public EWAY_REJECTBILL_REQUEST()
        {
        }

        private String _ewbNo;
        public String ewbNo
        {
            get { return _ewbNo; }
            set { _ewbNo = value; }
        }

    }
}

/*
 * Carries a cancellation request as three plain properties, each backed by a private field with no
 * checks in its getter or setter.
 */
using System;

namespace GSTAPIUtility.ewaybillapi.Model
{
    public class EWAY_Cancellation_REQUEST
    {
        public EWAY_Cancellation_REQUEST()
        {
        }

        private long _ewbNo;
        public long ewbNo
        {
            get { return _ewbNo; }
            set { _ewbNo = value; }
        }

        /// <summary>
        /// An unset code stays 0, since int fields default to zero.
        /// </summary>
        private int _cancelRsnCode;
        public int cancelRsnCode
        {
            get { return _cancelRsnCode; }
            set { _cancelRsnCode = value; }
        }

        private String _cancelRmrk;
        public String cancelRmrk
        {
            get { return _cancelRmrk; }
            set { _cancelRmrk = value; }
        }

    }
}

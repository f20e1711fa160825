/*
 * Describes one bill entry returned for a transporter: a 64-bit number, four strings and two
 * double-valued codes, each stored unchanged in a private field.
 */
using System;

namespace GSTAPIUtility.ewaybillapi.Model
{
    public class EWAY_GetBillsForTransporter
    {
        public EWAY_GetBillsForTransporter()
        {
        }

        private Int64 _ewbNo;
        public Int64 ewbNo
        {
            get { return _ewbNo; }
            set { _ewbNo = value; }
        }

        /// <summary>
        /// Both dates are stored as text exactly as assigned, with no format check or conversion.
        /// </summary>
        private String _ewbDate;
        public String ewbDate
        {
            get { return _ewbDate; }
            set { _ewbDate = value; }
        }

        private String _genGstin;
        public String genGstin
        {
            get { return _genGstin; }
            set { _genGstin = value; }
        }

        private String _docNo;
        public String docNo
        {
            get { return _docNo; }
            set { _docNo = value; }
        }

        private String _docDate;
        public String docDate
        {
            get { return _docDate; }
            set { _docDate = value; }
        }

        /// <summary>
        /// The pin and state codes are double here, while the generation request uses int for them,
        /// so moving a value between the types needs a cast; an unset code reads 0.
        /// </summary>
        private Double _delPinCode;
        public Double delPinCode
        {
            get { return _delPinCode; }
            set { _delPinCode = value; }
        }

        private Double _delStateCode;
        public Double delStateCode
        {
            get { return _delStateCode; }
            set { _delStateCode = value; }
        }
    }
}

/*
 * Models a consolidated bill read back as a whole. EWAY_GETCONSOLIDATEDBILL carries status, error
 * fields and resjson alongside the trip header (tripSheetNo, places, vehicle, transport document,
 * userGstin and enteredDate). It also holds a list of EWAY_TripSheetEwbBill rows, each with its
 * own number, dates, document and tax values. Header and rows are plain get/set properties over
 * private fields; no field is computed from another, and nothing ties the header's values to those
 * of the rows.
 */
using System.Collections.Generic;

namespace GSTAPIUtility.ewaybillapi.Model
{
    /// <summary>
    /// Unlike TripSheetEwbBill in the request model, which holds only a long ewbNo, each row here
    /// also carries the bill's date, userGstin, document and five amounts.
    /// </summary>
    public class EWAY_TripSheetEwbBill
    {
        /// <summary>
        /// ewbNo is typed object, so it may hold a number, a string or null. Code reading it must
        /// check the runtime type before converting, because a boxed long 123 and the string "123"
        /// are not equal under object.Equals.
        /// </summary>
        private object _ewbNo;

        public object ewbNo
        {
            get { return _ewbNo; }
            set { _ewbNo = value; }
        }

        private string _ewbDate;

        public string ewbDate
        {
            get { return _ewbDate; }
            set { _ewbDate = value; }
        }

        private string _userGstin;

        public string userGstin
        {
            get { return _userGstin; }
            set { _userGstin = value; }
        }

        private string _docNo;

        public string docNo
        {
            get { return _docNo; }
            set { _docNo = value; }
        }

        private string _docDate;

        public string docDate
        {
            get { return _docDate; }
            set { _docDate = value; }
        }

        /// <summary>
        /// The five amounts are doubles that default to 0, so an unset value cannot be told apart
        /// from a real zero.
        /// </summary>
        private double _assessValue;

        public double assessValue
        {
            get { return _assessValue; }
            set { _assessValue = value; }
        }

        private double _cgstValue;

        public double cgstValue
        {
            get { return _cgstValue; }
            set { _cgstValue = value; }
        }

        private double _sgstValue;

        public double sgstValue
        {
            get { return _sgstValue; }
            set { _sgstValue = value; }
        }

        private double _igstValue;

        public double igstValue
        {
            get { return _igstValue; }
            set { _igstValue = value; }
        }

        private double _cessValue;

        public double cessValue
        {
            get { return _cessValue; }
            set { _cessValue = value; }
        }
    }



    public partial class EWAY_GETCONSOLIDATEDBILL
    {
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

        /// <summary>
        /// tripSheetNo is a double. Whole numbers up to 2^53 (9,007,199,254,740,992) are exact,
        /// larger ones may be rounded, and an unset value reads as 0.
        /// </summary>
        private double _tripSheetNo;

        public double tripSheetNo
        {
            get { return _tripSheetNo; }
            set { _tripSheetNo = value; }
        }

        private string _fromPlace;

        public string fromPlace
        {
            get { return _fromPlace; }
            set { _fromPlace = value; }
        }

        private string _fromState;

        public string fromState
        {
            get { return _fromState; }
            set { _fromState = value; }
        }

        private string _vehicleNo;

        public string vehicleNo
        {
            get { return _vehicleNo; }
            set { _vehicleNo = value; }
        }

        private string _transMode;

        public string transMode
        {
            get { return _transMode; }
            set { _transMode = value; }
        }

        private string _userGstin;

        public string userGstin
        {
            get { return _userGstin; }
            set { _userGstin = value; }
        }

        /// <summary>
        /// enteredDate, like every date in this file, is a plain string and is never parsed here.
        /// </summary>
        private string _enteredDate;

        public string enteredDate
        {
            get { return _enteredDate; }
            set { _enteredDate = value; }
        }

        private string _transDocNo;

        public string transDocNo
        {
            get { return _transDocNo; }
            set { _transDocNo = value; }
        }

        private string _transDocDate;

        public string transDocDate
        {
            get { return _transDocDate; }
            set { _transDocDate = value; }
        }

        /// <summary>
        /// The list is null until set, so a missing list and an empty one are different states for
        /// any caller that counts rows.
        /// </summary>
        private List<EWAY_TripSheetEwbBill> _tripSheetEwbBills;

        public List<EWAY_TripSheetEwbBill> tripSheetEwbBills
        {
            get { return _tripSheetEwbBills; }
            set { _tripSheetEwbBills = value; }
        }
    }

}

/*
 * Describes a consolidated request: where the trip starts, the vehicle, the transport mode and
 * document, and a list of TripSheetEwbBill entries that each hold one ewbNo. Every property is a
 * plain get/set over a private field, with no validation and no defaults beyond those of its type.
 */
using System.Collections.Generic;

namespace GSTAPIUtility.ewaybillapi.Model
{
    public class TripSheetEwbBill
    {
        /// <summary>
        /// As a long, ewbNo reads 0 if it is never set and keeps no leading zeros, so a number
        /// written as 0123 is held as 123.
        /// </summary>
        private long _ewbNo;

        public long ewbNo
        {
            get { return _ewbNo; }
            set { _ewbNo = value; }
        }
    }

    public class CONS_EBILLGEN_REQUEST
    {
     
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

        private string _TransDocNo;

        /// <summary>
        /// Getting or Setting Bill No.
        /// </summary>

        public string TransDocNo
        {
            get { return _TransDocNo; }
            set { _TransDocNo = value; }
        }

        /// <summary>
        /// The date is kept as a string, so its format is whatever the caller puts in; nothing here
        /// parses or checks it.
        /// </summary>
        private string _TransDocDate;

        /// <summary>
        /// Getting or Setting Date.
        /// </summary>

        public string TransDocDate
        {
            get { return _TransDocDate; }
            set { _TransDocDate = value; }
        }

       

        /// <summary>
        /// The list is null until assigned, so callers must create it before adding entries; an
        /// empty list is accepted as it is.
        /// </summary>
        private List<TripSheetEwbBill> _tripSheetEwbBills;

        public List<TripSheetEwbBill> tripSheetEwbBills
        {
            get { return _tripSheetEwbBills; }
            set { _tripSheetEwbBills = value; }
        }
    }
}

/*
 * Describes one vehicle-update entry for a bill as ten plain properties that mix a 64-bit number,
 * strings and two doubles; no getter or setter checks or converts anything.
 */
using System;

namespace GSTAPIUtility.ewaybillapi.Model
{
    public class EWAY_VehiclListDetail
    {
        public EWAY_VehiclListDetail()
        {
        }
        
        private Int64 _ewbNo;
        public Int64 ewbNo
        {
            get { return _ewbNo; }
            set { _ewbNo = value; }
        }

        /// <summary>
        /// This is free text, and no set of allowed values is enforced here, so any value,
        /// including null, is stored.
        /// </summary>
        private String _updMode;
        public String updMode
        {
            get { return _updMode; }
            set { _updMode = value; }
        }

        private String _vehicleNo;
        public String vehicleNo
        {
            get { return _vehicleNo; }
            set { _vehicleNo = value; }
        }

        private String _fromPlace;
        public String fromPlace
        {
            get { return _fromPlace; }
            set { _fromPlace = value; }
        }

        /// <summary>
        /// This is held as a double, whereas the vehicle request type uses int for its state, so
        /// copying between them needs an explicit cast that drops any fraction.
        /// </summary>
        private Double _fromState;
        public Double fromState
        {
            get { return _fromState; }
            set { _fromState = value; }
        }

        /// <summary>
        /// Defaults to 0 when never assigned.
        /// </summary>
        private Double _tripshtNo;
        public Double tripshtNo
        {
            get { return _tripshtNo; }
            set { _tripshtNo = value; }
        }

        private String _userGSTINTransin;
        public String userGSTINTransin
        {
            get { return _userGSTINTransin; }
            set { _userGSTINTransin = value; }
        }

        private String _transMode;
        public String transMode
        {
            get { return _transMode; }
            set { _transMode = value; }
        }

        private String _transDocNo;
        public String transDocNo
        {
            get { return _transDocNo; }
            set { _transDocNo = value; }
        }

        /// <summary>
        /// The document date is kept as text in whatever format the caller supplies.
        /// </summary>
        private String _transDocDate;
        public String transDocDate
        {
            get { return _transDocDate; }
            set { _transDocDate = value; }
        }
    }
}

/*
 * Gathers the inputs for a vehicle update as nine properties with capitalised names, unlike the
 * lowercase names in the other model types; each is a private field behind an unchecked getter and
 * setter.
 */
namespace GSTAPIUtility.ewaybillapi.Model
{
    public class EWAY_VehicleRequestData
    {
        public EWAY_VehicleRequestData()
        {
        }

        private long _EwbNo;
        public long EwbNo
        {
            get { return _EwbNo; }
            set { _EwbNo = value; }
        }


        private string _VehicleNo;
        public string VehicleNo
        {
            get { return _VehicleNo; }
            set { _VehicleNo = value; }
        }

        private string _FromPlace;
        public string FromPlace
        {
            get { return _FromPlace; }
            set { _FromPlace = value; }
        }

        /// <summary>
        /// This is an int here, while the vehicle list detail holds its state as a double.
        /// </summary>
        private int _FromState;
        public int FromState
        {
            get { return _FromState; }
            set { _FromState = value; }
        }

        /// <summary>
        /// The reason code is a string in this type, whereas the cancellation request keeps its
        /// reason code as an int.
        /// </summary>
        private string _ReasonCode;
        public string ReasonCode
        {
            get { return _ReasonCode; }
            set { _ReasonCode = value; }
        }

        private string _ReasonRem;
        public string ReasonRem
        {
            get { return _ReasonRem; }
            set { _ReasonRem = value; }
        }

        private string _TransDocNo;
        public string TransDocNo
        {
            get { return _TransDocNo; }
            set { _TransDocNo = value; }
        }

        /// <summary>
        /// Dates and the mode are plain strings, stored as given with no format check.
        /// </summary>
        private string _TransDocDate;
        public string TransDocDate
        {
            get { return _TransDocDate; }
            set { _TransDocDate = value; }
        }

        private string _TransMode;
        public string TransMode
        {
            get { return _TransMode; }
            set { _TransMode = value; }
        }
    }
}

using System.Collections.Generic;
using Newtonsoft.Json;

namespace GSTAPIUtility.ewaybillapi.Model
{
    /// <summary>
    /// One e-way bill as the get-details call returns it (EWAYBILLDETAILS_CLIENT), or the error
    /// reply of that call. _JSONStr, _Status and _ErrorDesc are filled by the client, not read from
    /// the reply; _errorcodes is the reply's errorCodes.
    /// </summary>
    public class EWAY_GETDETAILS
    {
        public long ewbNo { get; set; }
        public string ewayBillDate { get; set; }
        public string genMode { get; set; }
        public string userGstin { get; set; }
        public string supplyType { get; set; }
        public string subSupplyType { get; set; }
        public string docType { get; set; }
        public string docNo { get; set; }
        public string docDate { get; set; }
        public string fromGstin { get; set; }
        public string fromTrdName { get; set; }
        public string fromAddr1 { get; set; }
        public string fromAddr2 { get; set; }
        public string fromPlace { get; set; }
        public int fromPincode { get; set; }
        public int fromStateCode { get; set; }
        public string toGstin { get; set; }
        public string toTrdName { get; set; }
        public string toAddr1 { get; set; }
        public string toAddr2 { get; set; }
        public string toPlace { get; set; }
        public int toPincode { get; set; }
        public int toStateCode { get; set; }
        public double totalValue { get; set; }
        public double totInvValue { get; set; }
        public double cgstValue { get; set; }
        public double sgstValue { get; set; }
        public double igstValue { get; set; }
        public double cessValue { get; set; }
        public string transporterId { get; set; }
        public string transporterName { get; set; }
        public string status { get; set; }
        public int actualDist { get; set; }
        public int noValidDays { get; set; }
        public string validUpto { get; set; }
        public int extendedTimes { get; set; }
        public string rejectStatus { get; set; }
        public string vehicleType { get; set; }
        public List<EWAY_ItemList> itemList { get; set; }
        public List<EWAY_VehiclListDetail> VehiclListDetails { get; set; }

        [JsonProperty("errorCodes")]
        public string _errorcodes { get; set; }

        [JsonIgnore]
        public string _ErrorDesc { get; set; }

        [JsonIgnore]
        public string _JSONStr { get; set; }

        [JsonIgnore]
        public string _Status { get; set; }
    }
}

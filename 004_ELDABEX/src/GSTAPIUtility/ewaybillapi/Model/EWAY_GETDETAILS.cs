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
        public string docNo { get; set; }
        public string toGstin { get; set; }
        public string status { get; set; }
        public int noValidDays { get; set; }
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

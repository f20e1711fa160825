using System.Configuration;
using System.IO;

namespace GSTAPIUtility.ewaybillapi
{
    /// <summary>
    /// The rest of ewaybillConstants. The service address, client credentials, end points and
    /// action names come from appSettings ("ewaybill.&lt;name&gt;", e.g. ewaybill.base_url,
    /// ewaybill.auth_end_point, ewaybill.action_AccessToken); they are empty when unset. The
    /// separators and status values are those the clients themselves split and compare on.
    /// </summary>
    public partial class ewaybillConstants
    {
        static ewaybillConstants()
        {
            base_url = Setting("base_url", base_url);
            client_id = Setting("client_id", client_id);
            client_secret = Setting("client_secret", client_secret);
            ewbuserid = Setting("ewbuserid", ewbuserid);
        }

        private static string Setting(string name, string fallback)
        {
            string value = ConfigurationManager.AppSettings["ewaybill." + name];
            return value ?? fallback;
        }

        // End points (relative to base_url).
        public static readonly string auth_end_point = Setting("auth_end_point", "");
        public static readonly string cancellation_end_point = Setting("cancellation_end_point", "");
        public static readonly string _getEwayBillDetails = Setting("_getEwayBillDetails", "");
        public static readonly string _getconsolidatedBill = Setting("_getconsolidatedBill", "");
        public static readonly string _vehicleNumberUpdate = Setting("_vehicleNumberUpdate", "");
        public static readonly string end_point_BILLASSIGNEDBYGSTIN = Setting("end_point_BILLASSIGNEDBYGSTIN", "");
        public static readonly string end_point_REJECTBILL = Setting("end_point_REJECTBILL", "");

        // Action names of the request body.
        public static readonly string action_AccessToken = Setting("action_AccessToken", "");
        public static readonly string action_CancelBill = Setting("action_CancelBill", "");
        public static readonly string action_CreateBillBilty = Setting("action_CreateBillBilty", "");
        public static readonly string json_label_data = Setting("json_label_data", "");

        // Header and query names.
        public static readonly string header_client_id = Setting("header_client_id", "client_id");
        public static readonly string header_client_secret = Setting("header_client_secret", "client_secret");
        public static readonly string header_Gst_in = Setting("header_Gst_in", "gstin");
        public static readonly string json_label_token = Setting("json_label_token", "authtoken");
        public static readonly string Gen_date = Setting("Gen_date", "date");
        public static readonly string SUPPLIER_GSTIN = Setting("SUPPLIER_GSTIN", "gstin");

        public static class ewb_url_client
        {
            public static readonly string ewbillno = Setting("ewbillno", "ewbNo");
        }

        // Reply status values: "1" success, "0" failure (as Consts).
        public const string json_label_status_success = Consts.num_one;
        public const string json_label_status_failure = Consts.num_Zero;
        public const string Success = Consts.num_one;

        // Error-code lists: "codes" or "prefix:codes", codes separated by commas; a generation
        // reply for a bill already made lists its numbers after a '|'.
        public const string errorcode_group_separator = ":";
        public const string errorcode_list_separator = ",";
        public const string Duplicate_Already_taken = "|";
        public const string Duplicate_Record = ",";

        // The source name of e-way bill codes in the error-code table (Util.GetErrorCodes).
        public const string ewb_error_source = "EWB";

        public const string Duplicate_EwaybillRecord_notDownloaded = " : e-way bill already generated for this document; its record was not downloaded.";
        public const string cnerror_genrate = "The e-way bill service returned neither data nor an error.";
        public const string ewaybill_Common_err = "The e-way bill service returned neither data nor an error.";

        /// <summary>Where the signing and client log is written (see GSTAPIUtility.Log).</summary>
        public static readonly string logfilelocation = Path.Combine(Path.GetTempPath(), "GSTAPIUtility.log");
    }
}

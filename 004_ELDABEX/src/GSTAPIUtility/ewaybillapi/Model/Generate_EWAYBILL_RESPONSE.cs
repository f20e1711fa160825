/*
 * Holds the reply to an e-way bill generation. Json.NET fills it by property name from the
 * decrypted text, and BillGeneration_Client then sets status and resjson itself.
 */
namespace GSTAPIUtility.ewaybillapi.Model
{
    public class Generate_EWAYBILL_RESPONSE
    {
        string _status;
        long _ewayBillNo;
        string _ewayBillDate;
        string _validUpto;
        string _errorCodes;
        string _errorDesc;
        string _json_res;
        public Generate_EWAYBILL_RESPONSE() { }

        public string status { get { return _status; } set { _status = value; } }
        /// <summary>
        /// A long, so it stays 0 when the parsed text has no ewayBillNo key.
        /// </summary>
        public long ewayBillNo { get { return _ewayBillNo; } set { _ewayBillNo = value; } }
        public string ewayBillDate { get { return _ewayBillDate; } set { _ewayBillDate = value; } }
        public string validUpto { get { return _validUpto; } set { _validUpto = value; } }
        public string errorCodes { get { return _errorCodes; } set { _errorCodes = value; } }
        public string errorDesc { get { return _errorDesc; } set { _errorDesc = value; } }
        /// <summary>
        /// Set by BillGeneration_Client to the whole decrypted reply after parsing, replacing
        /// anything parsed into it.
        /// </summary>
        public string resjson { get { return _json_res; } set { _json_res = value; } }
    }
}

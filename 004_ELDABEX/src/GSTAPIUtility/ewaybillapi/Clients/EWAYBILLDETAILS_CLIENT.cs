/*
 * Fetches the details of one e-way bill by its number and returns them as an ApiResult carrying an
 * EWAY_GETDETAILS. The bill number goes into the path parameters, and the inherited Get call sends
 * the request with the headers that EwayClient adds. The raw reply is logged before it is read. A
 * success reply is decrypted in two stages using the shared AuthClient's session key. An error
 * reply is decrypted, parsed into the same model, and its error codes are looked up into readable
 * text that is gathered in _ErrorDesc.
 */
using System;
using System.Collections.Generic;
using GSTAPIUtility.ewaybillapi.Model;
namespace GSTAPIUtility.ewaybillapi.Clients
{
    public class EWAYBILLDETAILS_CLIENT : EwayClient
    {
        private string _gstin1 = "";
        /// <summary>
        /// Kept so that each call can fetch the current session key from the same AuthClient that
        /// the base class uses for its headers.
        /// </summary>
        private AuthClient _newClient;

        public EWAYBILLDETAILS_CLIENT(AuthClient client, string _gstin)
            : base(client, ewaybillConstants._getEwayBillDetails, _gstin)
        {
            _gstin1 = _gstin; _newClient = client;
        }
        public ApiResult<EWAY_GETDETAILS> GET_EWAYBILL_DETAILS(string EWBILLNO, string TxnID)
        {
            var header = new Dictionary<string, string>();
            // The bill number is keyed by the constant parameter name, and the pair is handed to
            // Getpath.
            header.Add(ewaybillConstants.ewb_url_client.ewbillno, EWBILLNO);
            string _path = Getpath(header);

            ApiResult<EWAY_GETDETAILS> _data = new ApiResult<EWAY_GETDETAILS>();
            // Starts as an empty instance, so the fallback and exception paths still return an
            // object as ResultData.
            EWAY_GETDETAILS _getewaybill = new EWAY_GETDETAILS(); 
            ApiResult<ResponseDataInfo> eresult = new ApiResult<ResponseDataInfo>(); 

            try
            {
                eresult = Get<ResponseDataInfo>(TxnID);

                if (eresult != null)
                {
                    _data.LogData.Add(Newtonsoft.Json.JsonConvert.SerializeObject(eresult));
                }
                // A null reply, or one without ResultData, throws here, and the catch block turns
                // that into a failure result.
                if ((eresult.ResultData.Status == ewaybillConstants.json_label_status_success ))
                {
                    _data.Status = ewaybillConstants.json_label_status_success;
                    // Decryption runs in two stages: the per-reply key rek is first decrypted with
                    // the AuthClient's session key, and that key then decrypts the payload. The
                    // decrypted JSON is kept in _JSONStr beside the parsed model.
                    byte[] rek = utility.DecryptBySymmetricKey(eresult.ResultData.rek, utility.GetSek(_newClient));
                    string temps = utility.decrypt(eresult.ResultData.data, rek);
                    _getewaybill = Newtonsoft.Json.JsonConvert.DeserializeObject<EWAY_GETDETAILS>(temps);

                    _getewaybill._JSONStr = temps;
                    _getewaybill._Status = ewaybillConstants.json_label_status_success;
                }
                else if (eresult.ResultData.Error != null)
                {
                    _data.Status = ewaybillConstants.json_label_status_failure;
                    // The error body has its own decryption, with no session key, and is parsed
                    // into the same model so that _errorcodes can be read.
                    string temps = UtilityModule.Decrypt(eresult.ResultData.Error);
                    _getewaybill = Newtonsoft.Json.JsonConvert.DeserializeObject<EWAY_GETDETAILS>(temps);
                    _getewaybill._Status = ewaybillConstants.json_label_status_failure;
                    _getewaybill._JSONStr = temps;

                    // Without the group separator, a list separator means several codes: they are
                    // split on commas, and each is looked up and joined with new lines. Otherwise
                    // the whole text is treated as one code. For example, "101,102," gives "101",
                    // "102" and an empty entry, and the length check skips the empty one.
                    if (!_getewaybill._errorcodes.Contains(ewaybillConstants.errorcode_group_separator))
                    {
                        if (_getewaybill._errorcodes.Contains(ewaybillConstants.errorcode_list_separator))
                        {
                            string[] result = _getewaybill._errorcodes.Split(',');
                            foreach (var itemresult in result)
                            {
                                if (itemresult.Trim().Length > 1)
                                    _getewaybill._ErrorDesc = _getewaybill._ErrorDesc + EWAYBILLErrorRespHandler.getmsg(itemresult, ewaybillConstants.ewb_error_source) + Environment.NewLine;
                            }
                        }
                        else
                        {
                            _getewaybill._ErrorDesc = EWAYBILLErrorRespHandler.getmsg(_getewaybill._errorcodes, ewaybillConstants.ewb_error_source);
                        }
                    }
                    else
                    {
                        // With the group separator present, the text is split on commas and only
                        // the second entry is looked up. If there are fewer than two entries,
                        // _ErrorDesc stays unset.
                        string[] temp2 = _getewaybill._errorcodes.Split(',');
                        if (temp2.Length > 1)
                        {
                            string[] result = temp2[1].Split(',');
                            foreach (var itemresult in result)
                            {
                                if (itemresult.Trim().Length > 1)
                                    _getewaybill._ErrorDesc = _getewaybill._ErrorDesc + EWAYBILLErrorRespHandler.getmsg(itemresult, ewaybillConstants.ewb_error_source) + Environment.NewLine;
                            }
                        }
                    }

                }
                else
                {
                    // The reply is neither a success nor an error body, so the common error text
                    // is added to the result's errors and also stored as the model's JSON.
                    _data.Status = ewaybillConstants.json_label_status_failure;
                    _getewaybill._Status = ewaybillConstants.json_label_status_failure;
                    _data.AddError(ewaybillConstants.ewaybill_Common_err);
                    _getewaybill._JSONStr = ewaybillConstants.ewaybill_Common_err;
                }
            }
            catch (Exception ex)
            {
                _data.Status = ewaybillConstants.json_label_status_failure;
                _data.AddError(ex.Message);
                // ErrorCode holds the log-file location constant, not a service code. If the
                // failure came after the reply was logged above, the same reply is logged a second
                // time.
                _data.ErrorCode = ewaybillConstants.logfilelocation;
                if (eresult != null)
                {
                    _data.LogData.Add(Newtonsoft.Json.JsonConvert.SerializeObject(eresult));
                }
            }
            _data.ResultData = _getewaybill;
            return _data;
        }
    }
}

/*
 * Retrieves a consolidated bill by its trip sheet number and returns it as an ApiResult carrying
 * an EWAY_GETCONSOLIDATEDBILL. The trip sheet number is passed as a path parameter, and the
 * inherited Get call sends the request with the EwayClient headers. The raw reply is logged first.
 * A success reply is decrypted with a response key that is itself unlocked by the shared
 * AuthClient's session key. An error reply is decrypted, parsed into the same model, and its codes
 * are translated into _ErrorDesc. Every path ends by placing the model in ResultData.
 */
using GSTAPIUtility.ewaybillapi.Model;
using System;
using System.Collections.Generic;
namespace GSTAPIUtility.ewaybillapi.Clients
{
    public class GETCONSOLIDATEDBILL_CLIENT : EwayClient
    {
        private string _gstin1 = "";
        /// <summary>
        /// Held so that the session key can be read from the same AuthClient that supplies the auth
        /// token header.
        /// </summary>
        private AuthClient _newClient;

        public GETCONSOLIDATEDBILL_CLIENT(AuthClient client, string _gstin)
            : base(client, ewaybillConstants._getconsolidatedBill, _gstin)
        {
            _gstin1 = _gstin; _newClient = client;
        }
        public ApiResult<EWAY_GETCONSOLIDATEDBILL> GET_CONSOLIDATEDBILLDetails(string tripSheetNo, string TxnID)
        {
            var header = new Dictionary<string, string>();
            // The parameter name here is a literal, not a constant; the pair goes to Getpath.
            header.Add("tripsheetno", tripSheetNo);
            string _path = Getpath(header);

            ApiResult<EWAY_GETCONSOLIDATEDBILL> _data = new ApiResult<EWAY_GETCONSOLIDATEDBILL>();
            // Begins empty, so callers still receive an object when no reply is parsed.
            EWAY_GETCONSOLIDATEDBILL _getewaybill = new EWAY_GETCONSOLIDATEDBILL();
            ApiResult<ResponseDataInfo> eresult = new ApiResult<ResponseDataInfo>();

            try
            {
                eresult = Get<ResponseDataInfo>(TxnID);

                if (eresult != null)
                {
                    _data.LogData.Add(Newtonsoft.Json.JsonConvert.SerializeObject(eresult));
                }
                // Reading ResultData on a null reply throws, and the catch block below handles it.
                if ((eresult.ResultData.Status == ewaybillConstants.json_label_status_success))
                {
                    _data.Status = ewaybillConstants.json_label_status_success;
                    // The reply's rek is decrypted with the session key, and the resulting key
                    // decrypts the data. Both steps need the AuthClient's current session.
                    byte[] rek = utility.DecryptBySymmetricKey(eresult.ResultData.rek, utility.GetSek(_newClient));
                    string temps = utility.decrypt(eresult.ResultData.data, rek);
                    _getewaybill = Newtonsoft.Json.JsonConvert.DeserializeObject<EWAY_GETCONSOLIDATEDBILL>(temps);

                    _getewaybill._JSONStr = temps;
                    _getewaybill._Status = ewaybillConstants.json_label_status_success;
                }
                else if (eresult.ResultData.Error != null)
                {
                    _data.Status = ewaybillConstants.json_label_status_failure;
                    // Error bodies are decrypted without the session key and parsed into the bill
                    // model, which carries the _errorcodes text.
                    string temps = UtilityModule.Decrypt(eresult.ResultData.Error);
                    _getewaybill = Newtonsoft.Json.JsonConvert.DeserializeObject<EWAY_GETCONSOLIDATEDBILL>(temps);
                    _getewaybill._Status = ewaybillConstants.json_label_status_failure;
                    _getewaybill._JSONStr = temps;

                    // If the group separator is absent, a list separator means the text is split
                    // on commas, and each code longer than one character is looked up and appended
                    // with a new line. A single code is looked up as it stands. For example, "201,
                    // 202" yields two described lines.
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
                        // If the group separator is present, only the second comma-separated entry
                        // is described. If it is missing, no description is set.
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
                    // If there is no success status and no error body, the common error text is
                    // recorded both in the result's errors and in the model's _JSONStr.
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
                // ErrorCode is filled with the log-file location constant. A reply already logged
                // before the failure is appended again here.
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

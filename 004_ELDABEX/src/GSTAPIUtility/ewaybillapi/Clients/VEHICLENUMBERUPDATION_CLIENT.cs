/*
 * Sends a vehicle number update. The caller's JSON is trimmed, encrypted with the session key,
 * wrapped in a RequestDataInfo and posted through the inherited Post call, which uses the
 * EwayClient headers. The raw reply is logged before it is read. A success reply is decrypted
 * directly with the same session key, with no separate response key, and parsed into
 * EWAY_VehicleResponseData. An error reply is decrypted, parsed into that model, and its error
 * codes are turned into readable text in _ErrorDesc. The populated model is returned as ResultData
 * on every path that reaches the end.
 */
using GSTAPIUtility.ewaybillapi.Model;
using System;
namespace GSTAPIUtility.ewaybillapi.Clients
{
    public class VEHICLENUMBERUPDATION_CLIENT : EwayClient
    {
        private string _gstin1 = "";
        /// <summary>
        /// Used to read the session key twice: once to encrypt the request and once to decrypt the
        /// reply.
        /// </summary>
        private AuthClient _newClient;

        public VEHICLENUMBERUPDATION_CLIENT(AuthClient client, string _gstin)
            : base(client, ewaybillConstants._vehicleNumberUpdate, _gstin)
        {
            _gstin1 = _gstin; _newClient = client;
        }
        public ApiResult<EWAY_VehicleResponseData> VEHICLE_NUMBER_UPDATION(string json, string TxnID)
        {
            // This runs before the try block, so a null json, or a failure while encrypting,
            // reaches the caller as an exception rather than as a failure result.
            json = json.Trim();
            var data = utility.encrypt(json, utility.GetSek(_newClient));

            ApiResult<EWAY_VehicleResponseData> _data = new ApiResult<EWAY_VehicleResponseData>();
            // Starts empty, so the fallback and exception paths still hand back a model.
            EWAY_VehicleResponseData _getewaybill = new EWAY_VehicleResponseData();
            ApiResult<ResponseDataInfo> eresult = new ApiResult<ResponseDataInfo>();

            // Action takes the data label constant and Data holds the encrypted text; this object
            // is the body posted below.
            RequestDataInfo requestDataInfo = new RequestDataInfo();
            requestDataInfo.Action = ewaybillConstants.json_label_data;
            requestDataInfo.Data = data;

            string _path = Getpath();
            try
            {
                eresult = Post<RequestDataInfo, ResponseDataInfo>(requestDataInfo, TxnID);

                if (eresult != null)
                {
                    _data.LogData.Add(Newtonsoft.Json.JsonConvert.SerializeObject(eresult));
                }
                // A null reply makes this read throw, and the catch block below turns that into a
                // failure result.
                if ((eresult.ResultData.Status == ewaybillConstants.json_label_status_success))
                {
                    _data.Status = ewaybillConstants.json_label_status_success;
                    // There is no response key here: the payload is decrypted directly with the
                    // session key that encrypted the request, and the decrypted JSON is kept in
                    // _JSONStr.
                    string temps = utility.decrypt(eresult.ResultData.data, utility.GetSek(_newClient));
                    _getewaybill = Newtonsoft.Json.JsonConvert.DeserializeObject<EWAY_VehicleResponseData>(temps);

                    _getewaybill._JSONStr = temps;
                    _getewaybill._Status = ewaybillConstants.json_label_status_success;
                }
                else if (eresult.ResultData.Error != null)
                {
                    _data.Status = ewaybillConstants.json_label_status_failure;
                    // Error bodies use a separate decryption that needs no session key, and they
                    // are parsed into the response model to expose _errorcodes.
                    string temps = UtilityModule.Decrypt(eresult.ResultData.Error);
                    _getewaybill = Newtonsoft.Json.JsonConvert.DeserializeObject<EWAY_VehicleResponseData>(temps);
                    _getewaybill._Status = ewaybillConstants.json_label_status_failure;
                    _getewaybill._JSONStr = temps;

                    // With no group separator, a list separator means the codes are split on
                    // commas, and each entry longer than one character is described on its own
                    // line. Otherwise the whole text is one code. For example, "311,312," gives
                    // two descriptions, and the trailing empty entry is skipped.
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
                        // If a group separator is present, only the second comma-separated entry
                        // is described, and a text with no comma leaves _ErrorDesc unset.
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
                    // If the reply has neither a success status nor an error body, the common
                    // error text is stored in both the result errors and _JSONStr.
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
                // ErrorCode takes the log-file location constant. A reply logged before the
                // failure is added to LogData once more.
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

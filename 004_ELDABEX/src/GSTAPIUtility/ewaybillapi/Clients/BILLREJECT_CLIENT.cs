/*
 * Rejects an e-way bill by posting JSON encrypted with the session key held by an AuthClient.
 * BILLREJECT_REQUEST passes the text through replaceSpaces and encrypts it. It wraps the result in
 * a RequestDataInfo whose action is end_point_REJECTBILL and posts it to cancellation_end_point. A
 * success reply is decrypted with the same key and parsed into the reject response, and the raw
 * text is kept in resjson. An error reply is decrypted and turned into one errorDesc line per
 * record number.
 */
using System; 
using System.Linq;
using GSTAPIUtility.ewaybillapi.Model;
using Newtonsoft.Json;

namespace GSTAPIUtility.ewaybillapi.Clients
{
    using System.Net.Http;

    public class BILLREJECT_CLIENT : EwayClient
    {
        /// <summary>
        /// AuthClient whose DecryptedKey must be set by a successful ACCESSTOKEN before
        /// BILLREJECT_REQUEST runs.
        /// </summary>
        AuthClient client_auth;
        string _strgstin = "";
        public BILLREJECT_CLIENT(AuthClient client, string _gstin)
            : base(client, ewaybillConstants.cancellation_end_point, _gstin)
        {
            _strgstin = _gstin;
            this.client_auth = client;
        }

        public ApiResult<EWAY_REJECTBILL_RESPONSE> BILLREJECT_REQUEST(string json, string TxnID)
        {
            // replaceSpaces and Encrypt run outside the try block, so an exception from them goes
            // straight to the caller.
            json = UtilityModule.replaceSpaces(json);
            string EncryptedJson = UtilityModule.Encrypt(json,client_auth.DecryptedKey);
            ApiResult<EWAY_REJECTBILL_RESPONSE> apiResult = new ApiResult<EWAY_REJECTBILL_RESPONSE>();
            EWAY_REJECTBILL_RESPONSE ews = new EWAY_REJECTBILL_RESPONSE();
            ApiResult<ResponseDataInfo> response = new ApiResult<ResponseDataInfo>();
            RequestDataInfo reqDatainfo = new RequestDataInfo();

            // The action sent is the value of end_point_REJECTBILL, while the URL comes from
            // cancellation_end_point given to the base constructor.
            reqDatainfo.action = ewaybillConstants.end_point_REJECTBILL;
            reqDatainfo.data = EncryptedJson;
            string URL = this.GetURL();
            try
            {
                response = this.Post<RequestDataInfo, ResponseDataInfo>(reqDatainfo, TxnID);
                if(response != null)
                    apiResult.MessageCode = Convert.ToString(response.MessageCode);
                // A null response throws here and is handled by the catch block.
                if (response.ResObj.status == Consts.num_one)
                {
                    apiResult.StatusCd = Consts.num_one;
                    // The data field is decrypted with the session key directly; this reply has no
                    // rek step.
                    string b = UtilityModule.Decrypt(response.ResObj.data,client_auth.DecryptedKey);
                    ews = JsonConvert.DeserializeObject<EWAY_REJECTBILL_RESPONSE>(b);
                    ews.resjson = b;
                    ews.status = Consts.num_one;

                }
                else if (response.ResObj.error != null)
                {
                    apiResult.StatusCd = Consts.num_Zero;
                    // The error field is decrypted with the one-argument Decrypt, without the
                    // session key.
                    string ErrorResponse = UtilityModule.Decrypt(response.ResObj.error);

                    ews = JsonConvert.DeserializeObject<EWAY_REJECTBILL_RESPONSE>(ErrorResponse);
                    ews.status = Consts.num_Zero;
                    ews.resjson = ErrorResponse;
                    // Lists containing Duplicate_Record are split on commas, and each token that
                    // ToLongOrDefault makes positive adds a line after the server's errorDesc. For
                    // example, tokens 604 and 311 give two lines. Any other list without
                    // Duplicate_Already_taken gets the suffix and overwrites errorDesc.
                    if (!ews.errorCodes.Contains(ewaybillConstants.Duplicate_Already_taken))
                    {
                        if (ews.errorCodes.Contains(ewaybillConstants.Duplicate_Record))
                        {
                            string[] strErrorLst = ews.errorCodes.Split(new char[] { ',' });
                            foreach (string strline in strErrorLst)
                            {
                                if (UtilityModule.ToLongOrDefault(UtilityModule.ToStringOrEmpty(strline)) > 0)
                                {
                                    ews.errorDesc = ews.errorDesc + (strline + ewaybillConstants.Duplicate_EwaybillRecord_notDownloaded) + Environment.NewLine;
                                }
                            }
                        }
                        else
                        {
                            ews.errorDesc = ews.errorCodes + ewaybillConstants.Duplicate_EwaybillRecord_notDownloaded;
                        }
                    }
                    else
                    {
                        // With Duplicate_Already_taken present, the segment after the first '|' is
                        // split on ':'. 'X|101:202' adds lines for 101 and 202, and a list without
                        // '|' adds nothing.
                        string[] strErrorLst = ews.errorCodes.Split(new char[] { '|' });
                        if (strErrorLst.Length > 1)
                        {
                            string[] strErrorLst1 = strErrorLst[1].Split(new char[] { ':' });

                            foreach (string strline in strErrorLst1)
                            {
                                if (UtilityModule.ToLongOrDefault(UtilityModule.ToStringOrEmpty(strline)) > 0)
                                {
                                    ews.errorDesc = ews.errorDesc + (strline + ewaybillConstants.Duplicate_EwaybillRecord_notDownloaded) + Environment.NewLine;
                                }
                            }
                        }
                    }
                
                }
                else
                {
                    // A reply with neither success nor an error field gets the generic
                    // cnerror_genrate text in ErrorMessage and resjson.
                    apiResult.StatusCd = Consts.num_Zero;
                    ews.status = Consts.num_Zero;
                    apiResult.ErrorMessage = ewaybillConstants.cnerror_genrate;
                    ews.resjson = ewaybillConstants.cnerror_genrate;
                }
            }
            catch (Exception ex)
            {
                // The failure label and full exception text go into the result. MessageCode is
                // copied again so that it is kept when a response had already arrived.
                apiResult.StatusCd = Consts.num_Zero;
                apiResult.ErrorMessage = ex.ToString();
                apiResult.Status = ewaybillConstants.json_label_status_failure;
                if (response != null)
                    apiResult.MessageCode = Convert.ToString(response.MessageCode);
            }

            // The reject response is attached after the try block, so it is returned even when an
            // exception was caught.
            apiResult.ResObj = ews;
            return apiResult;
        }
    }
}

/*
 * Creates an e-way bill by posting JSON encrypted with the session key held by an AuthClient.
 * EwaybillGeneration passes the text through replaceSpaces and encrypts it. It wraps the result in
 * a RequestDataInfo with action_CreateBillBilty and posts it to cancellation_end_point. A success
 * reply is decrypted with the same key and parsed into Generate_EWAYBILL_RESPONSE, which carries
 * the bill number, date and validity. An error reply is decrypted and turned into one errorDesc
 * line per record number.
 */
using System;
using System.Linq;
using Newtonsoft.Json;
namespace GSTAPIUtility.ewaybillapi.Clients
{
    using System.Net.Http;
    using GSTAPIUtility.ewaybillapi.Model;

    public class BillGeneration_Client : EwayClient
    {
        /// <summary>
        /// AuthClient whose DecryptedKey, set by a successful ACCESSTOKEN, encrypts the bill JSON
        /// and decrypts the reply.
        /// </summary>
        AuthClient client_auth;
        string _strgstin = "";
        public BillGeneration_Client(AuthClient client, string _gstin)
            : base(client, ewaybillConstants.cancellation_end_point, _gstin)
        {
            _strgstin = _gstin;
            this.client_auth = client;
        }

        public  ApiResult<Generate_EWAYBILL_RESPONSE> EwaybillGeneration(
               string json,
               string TxnID)
        {
             // Spaces are handled by replaceSpaces before encryption. Both calls sit outside the
             // try block, so their exceptions reach the caller rather than the failure result.
             json = UtilityModule.replaceSpaces(json);
            string EncryptedJson = UtilityModule.Encrypt(json,client_auth.DecryptedKey);
            ApiResult<Generate_EWAYBILL_RESPONSE> apiResult = new ApiResult<Generate_EWAYBILL_RESPONSE>();
            Generate_EWAYBILL_RESPONSE ews = new Generate_EWAYBILL_RESPONSE();
            ApiResult<ResponseDataInfo> response = new ApiResult<ResponseDataInfo>();
            RequestDataInfo reqDatainfo = new RequestDataInfo();

            reqDatainfo.action = ewaybillConstants.action_CreateBillBilty;
            reqDatainfo.data = EncryptedJson;
            string URL = this.GetURL();
            try
            {
                response = this.Post<RequestDataInfo, ResponseDataInfo>(reqDatainfo, TxnID);
                if(response != null)
                    apiResult.MessageCode = Convert.ToString(response.MessageCode);
                // If response is null this line throws, and the catch block records the exception
                // message.
                if (response.ResObj.status == Consts.num_one)
                {
                    apiResult.StatusCd = Consts.num_one;
                    // Decrypted with the session key directly; unlike the GET client, no per-reply
                    // rek key is used.
                    string b = UtilityModule.Decrypt(response.ResObj.data,client_auth.DecryptedKey);
                    ews = JsonConvert.DeserializeObject<Generate_EWAYBILL_RESPONSE>(b);
                    ews.resjson = b;
                    ews.status = Consts.num_one;

                }
                else if (response.ResObj.error != null)
                {
                    apiResult.StatusCd = Consts.num_Zero;
                    // The error field is decrypted with the one-argument Decrypt, without the
                    // session key.
                    string ErrorResponse = UtilityModule.Decrypt(response.ResObj.error);

                    ews =JsonConvert.DeserializeObject<Generate_EWAYBILL_RESPONSE>(ErrorResponse);
                    ews.status = Consts.num_Zero;
                    ews.resjson = ErrorResponse;
                    // For a list containing Duplicate_Record, comma-separated tokens that
                    // ToLongOrDefault makes positive each add a line after the server's errorDesc;
                    // '604,311' gives lines for 604 and 311. A list without either marker gets
                    // Duplicate_EwaybillRecord_notDownloaded appended and replaces errorDesc.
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
                        // Only the segment between the first and second '|' is split on ':'.
                        // Example: 'X|101:202' adds lines for 101 and 202.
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
                    // With no success status and no error field, the generic cnerror_genrate text
                    // is set on both the result and the response.
                    apiResult.StatusCd = Consts.num_Zero;
                    ews.status = Consts.num_Zero;
                    apiResult.ErrorMessage = ewaybillConstants.cnerror_genrate;
                    ews.resjson = ewaybillConstants.cnerror_genrate;
                }
            }
            catch (Exception ex)
            {
                // ErrorMessage takes the full exception text. MessageCode is copied again so that
                // it is kept when the exception came after a response arrived.
                apiResult.StatusCd = Consts.num_Zero;
                apiResult.ErrorMessage = ex.ToString();
                apiResult.Status = ewaybillConstants.json_label_status_failure;
                if (response != null)
                    apiResult.MessageCode = Convert.ToString(response.MessageCode);
            }

             
            // Attached after the try block, so the response object is returned on every path, even
            // after a caught exception.
            apiResult.ResObj = ews;
            return apiResult;
        }
    }
}

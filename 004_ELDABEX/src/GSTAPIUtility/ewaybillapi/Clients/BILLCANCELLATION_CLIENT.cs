/*
 * Cancels an e-way bill by posting JSON encrypted with the session key held by an AuthClient.
 * BILLCANCELLATION passes the text through replaceSpaces and encrypts it. It wraps the result in a
 * RequestDataInfo with the cancel action and sends it with the base class Post to
 * cancellation_end_point. A success reply is decrypted with the same session key and parsed into
 * the cancellation response, with the raw text kept in resjson. An error reply is decrypted and
 * turned into one errorDesc line per record number.
 */
using System; 
using System.Linq;
using Newtonsoft.Json;
namespace GSTAPIUtility.ewaybillapi.Clients
{
    using System.Net.Http;
    using GSTAPIUtility.ewaybillapi.Model;

    public class BILLCANCELLATION_CLIENT : EwayClient
    {
        /// <summary>
        /// AuthClient whose DecryptedKey, set by a successful ACCESSTOKEN, both encrypts the
        /// request and decrypts the reply.
        /// </summary>
        AuthClient client_auth;
        string _strgstin = "";
        public BILLCANCELLATION_CLIENT(AuthClient client, string _gstin) 
            : base(client, ewaybillConstants.cancellation_end_point, _gstin)
        {
            _strgstin = _gstin;
            this.client_auth = client;
        }
        
        public  ApiResult<EWAY_Cancellation_RESPONSE> BILLCANCELLATION(
                string json,
                string TxnID)
        {
             // These steps run before the try block, so an exception from replaceSpaces or Encrypt
             // reaches the caller instead of becoming a failure result.
             json = UtilityModule.replaceSpaces(json);
            string EncryptedJson = UtilityModule.Encrypt(json,client_auth.DecryptedKey);
            ApiResult<EWAY_Cancellation_RESPONSE> apiResult = new ApiResult<EWAY_Cancellation_RESPONSE>();
            EWAY_Cancellation_RESPONSE ews = new EWAY_Cancellation_RESPONSE();
            ApiResult<ResponseDataInfo> response = new ApiResult<ResponseDataInfo>();
            RequestDataInfo reqDatainfo = new RequestDataInfo();

            reqDatainfo.action = ewaybillConstants.action_CancelBill;
            reqDatainfo.data = EncryptedJson;
            string URL = this.GetURL();
            try
            {
                response = this.Post<RequestDataInfo, ResponseDataInfo>(reqDatainfo, TxnID);
                if(response != null)
                    apiResult.MessageCode = Convert.ToString(response.MessageCode);
                // A null response throws here and is reported by the catch block.
                if (response.ResObj.status == Consts.num_one)
                {
                    apiResult.StatusCd = Consts.num_one;
                    // There is no rek step here: data is decrypted with the session key itself.
                    string b = UtilityModule.Decrypt(response.ResObj.data,client_auth.DecryptedKey);
                    ews = JsonConvert.DeserializeObject<EWAY_Cancellation_RESPONSE>(b);
                    ews.resjson = b;
                    ews.status = Consts.num_one;

                }
                else if (response.ResObj.error != null)
                {
                    apiResult.StatusCd = Consts.num_Zero;
                    // The error field is decrypted with the one-argument Decrypt, without the
                    // session key.
                    string ErrorResponse = UtilityModule.Decrypt(response.ResObj.error);

                    ews = JsonConvert.DeserializeObject<EWAY_Cancellation_RESPONSE>(ErrorResponse);
                    ews.status = Consts.num_Zero;
                    ews.resjson = ErrorResponse;
                    // For a list containing Duplicate_Record, comma-separated tokens that
                    // ToLongOrDefault makes positive each add a line after the server's errorDesc,
                    // so '604,311' gives one line for 604 and one for 311. A list with neither
                    // marker gets Duplicate_EwaybillRecord_notDownloaded appended and replaces
                    // errorDesc.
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
                        // Only the text between the first and second '|' is read and split on ':'.
                        // For example, 'X|101:202' adds lines for 101 and 202.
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
                    // No success status and no error field: both ErrorMessage and resjson get the
                    // generic cnerror_genrate text.
                    apiResult.StatusCd = Consts.num_Zero;
                    ews.status = Consts.num_Zero;
                    apiResult.ErrorMessage = ewaybillConstants.cnerror_genrate;
                    ews.resjson = ewaybillConstants.cnerror_genrate;
                }
            }
            catch (Exception ex)
            {
                // ErrorMessage keeps the full exception text and Status takes the failure label.
                // MessageCode is copied again so that it is kept when the exception came after a
                // response arrived.
                apiResult.StatusCd = Consts.num_Zero;
                apiResult.ErrorMessage = ex.ToString();
                apiResult.Status = ewaybillConstants.json_label_status_failure;
                if (response != null)
                    apiResult.MessageCode = Convert.ToString(response.MessageCode);
            }

             
            // Set after the try block, so the response object is returned on every path, filled or
            // not.
            apiResult.ResObj = ews;
            return apiResult;
        }
    }
}

/*
 * Fetches bills for one generation date and supplier GSTIN, using the session key held by an
 * AuthClient. GET_BILLASSIGNEDBYGSTIN builds a query URL and calls the base class Get. It decrypts
 * the key sent with the reply using the session key, decrypts the data with that key, and parses
 * it into a bill collection. An error reply is decrypted and turned into one errorDesc line per
 * record number. The collection, filled or not, is returned inside the ApiResult.
 */
using System; 
using System.Collections.Generic;
using System.Linq;
using GSTAPIUtility.ewaybillapi.Model;
using Newtonsoft.Json;

namespace GSTAPIUtility.ewaybillapi.Clients
{
    using System.Net.Http;

    public class BILLASSIGNEDBYGSTIN_CLIENT : EwayClient
    {
        /// <summary>
        /// AuthClient whose DecryptedKey must already be set by a successful ACCESSTOKEN call.
        /// </summary>
        AuthClient client_auth;
        string _strgstin = "";
        public BILLASSIGNEDBYGSTIN_CLIENT(AuthClient client, string _gstin)
            : base(client, ewaybillConstants.end_point_BILLASSIGNEDBYGSTIN, _gstin)
        {
            _strgstin = _gstin;
            this.client_auth = client;
        }

        /// <summary>
        /// Gen_date goes out as the Gen_date query value and GenGSTIN as the SUPPLIER_GSTIN value.
        /// MessageCode is copied from any response received, whether the call succeeds or fails.
        /// </summary>
        public ApiResult<EWAY_GetBillsForTransporterCollection> GET_BILLASSIGNEDBYGSTIN(string Gen_date, string TxnID, string GenGSTIN)
        {
            Dictionary<string, string> Query_params = new Dictionary<string, string>();

            Query_params.Add(ewaybillConstants.Gen_date, Gen_date);
            Query_params.Add(ewaybillConstants.SUPPLIER_GSTIN, GenGSTIN);
            
            string URL = this.GetURL(Query_params);
            ApiResult<EWAY_GetBillsForTransporterCollection> apiResult = new ApiResult<EWAY_GetBillsForTransporterCollection>();
            EWAY_GetBillsForTransporterCollection ews = new EWAY_GetBillsForTransporterCollection();
            ApiResult<ResponseDataInfo> response = new ApiResult<ResponseDataInfo>();
            try
            {
                response = this.Get<ResponseDataInfo>(TxnID);
                if(response != null)
                    apiResult.MessageCode = Convert.ToString(response.MessageCode);

                // A null response or ResObj throws here and ends in the catch block.
                if (response.ResObj.status == Consts.num_one)
                {
                    apiResult.StatusCd = Consts.num_one;
                    // The reply carries its own key in rek, encrypted with the session key, and
                    // that key, not the session key, decrypts data. The POST clients decrypt data
                    // with the session key directly.
                    byte[] bytes = UtilityCryptography.DecryptBySymmetricKey(response.ResObj.rek, client_auth.DecryptedKey);
                    string b = UtilityModule.Decrypt(response.ResObj.data, bytes);

                    ews = JsonConvert.DeserializeObject<EWAY_GetBillsForTransporterCollection>(b);
                    ews.resjson = b;
                    ews.status = Consts.num_one; 
                }
                else if(response.ResObj.error!=null)
                {
                    apiResult.StatusCd = Consts.num_Zero;
                    // The error field is decrypted with the one-argument Decrypt, without the
                    // session key.
                    string ErrorResponse = UtilityModule.Decrypt(response.ResObj.error); 
                    ews = JsonConvert.DeserializeObject<EWAY_GetBillsForTransporterCollection>(ErrorResponse);
                    ews.status = Consts.num_Zero;
                    ews.resjson = ErrorResponse;
                    // Without Duplicate_Already_taken, a list containing Duplicate_Record is split
                    // on commas. Each token that ToLongOrDefault makes positive adds a line after
                    // the server's errorDesc; for example, tokens 604 and 311 give two lines, each
                    // ending in Duplicate_EwaybillRecord_notDownloaded. Any other list is given
                    // the suffix and replaces errorDesc.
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
                        // Only the segment between the first and second '|' is used. It is split
                        // on ':', and each positive number adds a line. Example: 'X|101:202' gives
                        // lines for 101 and 202, and a list with no '|' adds nothing.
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
                    // Neither success nor an error field: the generic cnerror_genrate text goes
                    // into both ErrorMessage and resjson.
                    apiResult.StatusCd = Consts.num_Zero;
                    ews.status = Consts.num_Zero;
                    apiResult.ErrorMessage = ewaybillConstants.cnerror_genrate;
                    ews.resjson = ewaybillConstants.cnerror_genrate;
                }
            }
            catch (Exception ex)
            { 
                apiResult.StatusCd = Consts.num_Zero;
                apiResult.ErrorMessage = ex.ToString();
                apiResult.Status = ewaybillConstants.json_label_status_failure;
                if (response != null)
                    apiResult.MessageCode = Convert.ToString(response.MessageCode);
            }

            // Attached after the try block, so callers get the collection even when an exception
            // was caught, in whatever state it had reached.
            apiResult.ResObj = ews; 
            return apiResult;
        }
    }
}

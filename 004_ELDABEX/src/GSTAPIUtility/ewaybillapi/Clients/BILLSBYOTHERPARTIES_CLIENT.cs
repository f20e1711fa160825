/*
 * Fetches a collection of bills for a given gen_date from the billsbyotherparties endpoint and
 * wraps the reply in an ApiResult. The inherited Get sends the request. The reply's StatusCd then
 * picks one of three paths: decrypt Data with the session key held on the shared AuthClient,
 * decode a Base64 Data_Json error body and split its Message into error entries, or record a bare
 * failure. Every exception is caught, so callers read the outcome from StatusCode and ErrorCode
 * instead of a throw.
 */
using GSTAPIUtility.ewaybillapi.Model;
using Newtonsoft.Json;
using System;
using System.Collections.Generic;
using System.Linq;

namespace GSTAPIUtility.ewaybillapi.Clients
{
    public class BILLSBYOTHERPARTIES_CLIENT : EwayClient
    {
        /// <summary>
        /// Kept so the success path can read the session key Sek when the reply arrives, from the
        /// same AuthClient passed to the base class.
        /// </summary>
        private AuthClient client;
        string _gstin = "";

        /// <summary>
        /// The base class receives the client, this endpoint's relative path and the GSTIN; the
        /// client and GSTIN are also stored here.
        /// </summary>
        public BILLSBYOTHERPARTIES_CLIENT(AuthClient client, string _gstin) : base(client, "ewayapi/v1.0/billsbyotherparties", _gstin)
        {
            this._gstin = _gstin;
            this.client = client;
        }
        public ApiResult<EWAY_GetBillsForTransporterCollection> GET_BILLSBYOTHERPARTIES(string Gen_date, string TxnID)
        {

            Dictionary<string, string> dict = new Dictionary<string, string>();
            dict.Add("gen_date", Gen_date);
            // GetQueryString puts Gen_date into the address that Get sends.
            string queryString = this.GetQueryString(dict);
            ApiResult<EWAY_GetBillsForTransporterCollection> apiresult = new ApiResult<EWAY_GetBillsForTransporterCollection>();
            EWAY_GetBillsForTransporterCollection responseData = new EWAY_GetBillsForTransporterCollection();
            ApiResult<ResponseDataInfo> dataGet = new ApiResult<ResponseDataInfo>();
            try
            {
                dataGet = Get<ResponseDataInfo>(TxnID);
                // A null reply skips logging, but the StatusCd check below then dereferences it
                // and throws, so a null reply ends in the catch block.
                if (dataGet != null)
                {
                    apiresult.AddLog("" + CommonHelper.SerializeToJsonAPI(dataGet));
                }
                // On success Data holds encrypted JSON, which is decrypted with the client's Sek.
                // The decrypted text is kept verbatim in ResponseJson beside the deserialized
                // fields.
                if (dataGet.ResponseData.StatusCd == ewaybillConstants.json_label_status_success)
                {
                    apiresult.StatusCode = ewaybillConstants.json_label_status_success;
                    string json = Gstin.GSPLogin_Cryptography.doDecryptForSek(dataGet.ResponseData.Data, this.client.Sek);

                    responseData = JsonConvert.DeserializeObject<EWAY_GetBillsForTransporterCollection>(json);
                    responseData.ResponseJson = json;
                    responseData.Status = ewaybillConstants.json_label_status_success;

                }
                else if (dataGet.ResponseData.Data_Json != null)
                {
                    // A failure that carries a body: Data_Json is Base64 JSON, not encrypted, and
                    // its Message is broken into entries in errors below.
                    apiresult.StatusCode = ewaybillConstants.json_label_status_failure;
                    string json = CommonHelper.Base64Decode(dataGet.ResponseData.Data_Json);

                    responseData = JsonConvert.DeserializeObject<EWAY_GetBillsForTransporterCollection>(json);
                    responseData.Status = ewaybillConstants.json_label_status_failure;
                    responseData.ResponseJson = json;
                    string[] str;
                    // A Message without a colon is either a comma list, with each piece passed to
                    // AddErrorPiece, or a single entry whose first four characters become the key
                    // and the rest the value, so "abcdxyz" gives key "abcd" and value "xyz". A
                    // Message shorter than four characters makes Substring throw, and the catch
                    // turns that into a failure result.
                    if (!responseData.Message.Contains(":"))
                    {
                        if (responseData.Message.Contains(","))
                        {
                            string[] strerr = responseData.Message.Split(',');
                            foreach (string error in strerr)
                            {
                                CommonHelper.AddErrorPiece(responseData.errors, error);
                            }

                        }
                        else
                        {
                            responseData.errors.Add(responseData.Message.Substring(0, 4), new string[] { responseData.Message.Substring(4) });
                        }
                    }
                    else
                    {

                        // A Message with a colon always splits into at least two parts, so str[1]
                        // exists. Only the text between the first and second colon is split on
                        // commas, so "x:a,b" yields the pieces "a" and "b".
                        str = responseData.Message.Split(':');
                        if (str.Length > 0)
                        {
                            str = str[1].Split(',');

                            foreach (string error in str)
                            {
                                CommonHelper.AddErrorPiece(responseData.errors, error);

                            }
                        }
                    }
                }
                else
                {
                    // Neither success nor an error body: the literal ERROR_Exception is written to
                    // both ErrorCode and ResponseJson.
                    apiresult.StatusCode = ewaybillConstants.json_label_status_failure;
                    responseData.Status = ewaybillConstants.json_label_status_failure;
                    apiresult.ErrorCode = "ERROR_Exception";
                    responseData.ResponseJson = "ERROR_Exception";
                }


            }
            catch (Exception ex)
            {
                apiresult.StatusCode = ewaybillConstants.json_label_status_failure;
                // ErrorCode takes the whole exception text, including the stack trace. If a reply
                // arrived before the throw, it is logged again here.
                apiresult.ErrorCode = ex.ToString();
                apiresult.ErrorDesc = "";
                if (dataGet != null)
                {
                    apiresult.AddLog("" + CommonHelper.SerializeToJsonAPI(dataGet));
                }
            }
            // Set on every path, including after an exception, to whatever responseData held at
            // that point: a fresh empty collection, or an object the parsing had already filled.
            apiresult.ResponseData = responseData;
            return apiresult;
        }

    }
}

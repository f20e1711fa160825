/*
 * Submits one consolidated e-way bill request to the ewayconsolidated endpoint. The caller's JSON
 * is flattened, encrypted with the AuthClient's session key, and posted with the action ConsEwb.
 * The reply's StatusCd then selects one of three outcomes: decrypt Data with the same key, decode
 * a Base64 error body and split its Message into errors, or record a bare failure. Exceptions
 * never escape; they become StatusCode and ErrorCode on the returned ApiResult.
 */
using System;
using System.Linq;
using GSTAPIUtility.ewaybillapi;
using GSTAPIUtility.ewaybillapi.Model;
using Newtonsoft.Json;

namespace GSTAPIUtility.ewaybillapi.Clients
{
    public class CONSOLIDATEDBILLGENERATION_CLIENT : EwayClient
    {
        /// <summary>
        /// Supplies the session key Sek, used both to encrypt the request and to decrypt a
        /// successful reply.
        /// </summary>
        private AuthClient client;
        string _gstin = "";

        /// <summary>
        /// The base class is given the client, this endpoint's relative path and the GSTIN, which
        /// Post relies on.
        /// </summary>
        public CONSOLIDATEDBILLGENERATION_CLIENT(AuthClient client, string _gstin) : base(client, "ewayapi/v1.0/ewayconsolidated", _gstin)
        {
            this._gstin = _gstin;
            this.client = client;
        }

        /// <summary>
        /// json is the caller's request body as text, and TxnID is passed unchanged to Post.
        /// </summary>
        public ApiResult<CONS_EBILLGEN_RESPONSE> CONSOLIDATEDbillGeneration(string json, string TxnID)
        {
            // Tabs, newlines, carriage returns and backslashes are all removed before encryption.
            // For example, "{\n\"a\":1}" with a real newline becomes "{\"a\":1}". Any backslash
            // inside a string value is dropped as well.
            json = System.Text.RegularExpressions.Regex.Replace(json, @"\t|\n|\r|\\", "");

            // The request is encrypted with the same Sek that later decrypts a successful reply,
            // so both must come from one session.
            string ans = Gstin.GSPLogin_Cryptography.doEncryptForSek(json, this.client.Sek);
            ApiResult<CONS_EBILLGEN_RESPONSE> apiresult = new ApiResult<CONS_EBILLGEN_RESPONSE>();
            CONS_EBILLGEN_RESPONSE responseData = new CONS_EBILLGEN_RESPONSE();
            ApiResult<ResponseDataInfo> dataGet = new ApiResult<ResponseDataInfo>();

            RequestDataInfo dataPost = new RequestDataInfo();
            // The action field names the operation for the endpoint, and data carries only the
            // encrypted text.
            dataPost.action = "ConsEwb";
            dataPost.data = ans;

            string payload = GetCommonPayload();
            try
            {
                // A null reply skips the log, and the StatusCd check then throws on it, so the
                // catch handles a null reply.
                dataGet = Post<RequestDataInfo, ResponseDataInfo>(dataPost, TxnID);
                if (dataGet != null)
                {
                    apiresult.AddLog("" + CommonHelper.SerializeToJsonAPI(dataGet));
                }

                // On success Data is decrypted with Sek in one step, and the decrypted text is
                // kept in ResponseJson alongside the parsed fields.
                if (dataGet.ResponseData.StatusCd == ewaybillConstants.json_label_status_success)
                {
                    apiresult.StatusCode = ewaybillConstants.json_label_status_success;
                    string json_1 = Gstin.GSPLogin_Cryptography.doDecryptForSek(dataGet.ResponseData.Data, this.client.Sek);

                    responseData = JsonConvert.DeserializeObject<CONS_EBILLGEN_RESPONSE>(json_1);
                    responseData.ResponseJson = json_1;
                    responseData.Status = ewaybillConstants.json_label_status_success;



                }
                else if (dataGet.ResponseData.Data_Json != null)
                {
                    // An error reply: Data_Json is Base64 JSON, not encrypted, and its Message
                    // becomes entries in errors.
                    apiresult.StatusCode = ewaybillConstants.json_label_status_failure;
                    string json_1 = CommonHelper.Base64Decode(dataGet.ResponseData.Data_Json);
                    responseData = JsonConvert.DeserializeObject<CONS_EBILLGEN_RESPONSE>(json_1);
                    responseData.Status = ewaybillConstants.json_label_status_failure;
                    responseData.ResponseJson = json_1;
                    string[] str;
                    // Without a colon, Message is split on commas for AddErrorPiece, or else its
                    // first four characters are the key and the remainder the value: "abcdxyz"
                    // gives "abcd" and "xyz". A Message under four characters throws in Substring
                    // and lands in the catch.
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

                        // A colon always yields at least two parts, so str[1] exists. Only the
                        // text between the first and second colon is split on commas, so "x:a,b"
                        // gives "a" and "b".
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
                    // No success status and no error body: the literal ERROR_Exception fills
                    // ErrorCode and ResponseJson.
                    apiresult.StatusCode = ewaybillConstants.json_label_status_failure;
                    responseData.Status = ewaybillConstants.json_label_status_failure;
                    apiresult.ErrorCode = "ERROR_Exception";
                    responseData.ResponseJson = "ERROR_Exception";
                }


            }
            catch (Exception ex)
            {
                apiresult.StatusCode = ewaybillConstants.json_label_status_failure;
                // ErrorCode holds the whole exception text with its stack trace. A reply that
                // arrived before the throw is logged again.
                apiresult.ErrorCode = ex.ToString();
                apiresult.ErrorDesc = "";
                if (dataGet != null)
                {
                    apiresult.AddLog("" + CommonHelper.SerializeToJsonAPI(dataGet));
                }
            }
            // ResponseData is set on every path, so a failed call still returns the object
            // responseData held when processing stopped.
            apiresult.ResponseData = responseData;
            return apiresult;
        }
    }
}

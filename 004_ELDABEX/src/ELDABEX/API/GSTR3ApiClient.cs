/*
 * Writes and reads GSTR3 data for the client's GSTIN and period. Calls that send data strip spaces
 * from the caller's JSON, encrypt it with Encrypt, stamp the action, GSTIN and return period on
 * the envelope, and send it with Put or Post. Calls that read data build a query set, pass it with
 * the client to GetQProperty, and issue Get. Replies are handled the same way throughout: no data
 * becomes SERVER_ERROR with the call's message and error code, a reply Error passes through with
 * its status code, and otherwise the decrypted payload is wrapped by BuildResult with the reply's
 * own status code. Out parameters start from GSTR3Constants defaults, and four of the six calls
 * replace them with measured sizes.
 */
using ELDABEX.API.GSTR3;
using System.Collections.Generic;
using System.Net.Http.Headers;

namespace ELDABEX.API
{
    public class GSTR3ApiClient : ELDABEXReturnsClient
    {
        private ELDABEXAuthClient authProvider;
        /// <summary>
        /// Stores the provider and, like the GSTR2A and GSTR3B clients, overwrites the shared
        /// static publicip with this provider's address.
        /// </summary>
        public GSTR3ApiClient(ELDABEXAuthClient provider, string gstin, string ret_period)
            : base(provider, ELDABEXConstants.GSTR3, gstin, ret_period)
        {
            authProvider = provider;
            ELDABEXConstants.publicip = provider.GetIP();
        }

        /// <summary>
        /// Saves GSTR3 data through Put. jsn must not be null, since Replace is called on it before
        /// anything else. Replace removes every space, including those inside JSON string values,
        /// so "A B" is sent as "AB"; tabs and newlines are kept.
        /// </summary>
        public ELDABEXResult<PutInfo> Save(string jsn, string TxnID, out long ReqDataLength, out long ResDataLength)
        {
            jsn = jsn.Replace(" ", "");
            ReqDataLength = GSTR3Constants.ReqDataLength;
            ResDataLength = GSTR3Constants.ResDataLength;
            ELDABEXResult<PutInfo> result = new ELDABEXResult<PutInfo>();
            // The inherited action member is set in addition to the envelope's Action, and both
            // are assigned before Encrypt and Put run. Submit_Refund and the GSTR3B calls leave
            // this member untouched.
            action = GSTR3ActionTypes.SAVE;

            UnsignedDataInfo unsigned = Encrypt<string>(jsn);
            unsigned.Action = GSTR3ActionTypes.SAVE;
            unsigned.Gstin = GetGSTIN();
            unsigned.RetPeriod = ret_period;
                ELDABEXResult<ResponseDataInfo> ret = Put<UnsignedDataInfo, ResponseDataInfo>(unsigned, TxnID);
                ReqDataLength = GetRequestLength();
                ResDataLength = GetResponseLength();
                if (ret.Data != null)
                {
                    if (ret.Data.Error == null)
                    {
                        PutInfo info = Decrypt<PutInfo>(ret.Data);
						// BuildResult replaces result, so the Add calls must come after it. Unlike
						// the GSTR2A reads, success here reports the reply's own StatusCode.
						result = BuildResult(ret, info);
                        result.AddMetaData(LastJson);
                        result.AddStatusCode(ret.Data.StatusCode);
                        result.AddHttpStatus(ret.HttpStatus);
                    }
                    else
                    {
                        result.AddHttpStatus(ret.HttpStatus);
                        result.AddError(ret.Data.Error);
                        result.AddStatusCode(ret.Data.StatusCode);
                    }
                }
                else
                {
                    result.AddHttpStatus(ret.HttpStatus);
                    result.AddStatusCode(ELDABEXConstants.SERVER_ERROR);
                    result.AddMessage(ret.Message);
					result.AddErrorCode(ret.ErrorCode);
                }
            return result;
        }

        /// <summary>
        /// Reads GSTR3 details for the constructor's period. The FINAL key is sent only when final
        /// is non-blank, so the default empty string leaves it out.
        /// </summary>
        public ELDABEXResult<GSTR3Total> GetDETAILS(string TxnID, out long ReqDataLength, out long ResDataLength, string final = "")
        {
            ELDABEXResult<GSTR3Total> result = new ELDABEXResult<GSTR3Total>();
            ReqDataLength = GSTR3Constants.ReqDataLength1;
            ResDataLength = GSTR3Constants.ResDataLength1;
            Dictionary<string, string> queryParams = new Dictionary<string, string>();

            queryParams.Add(ELDABEXConstants.GSTIN, GetGSTIN());
            queryParams.Add(ELDABEXConstants.RET_PERIOD, ret_period);
            queryParams.Add(ELDABEXConstants.ACTION, GSTR3ActionTypes.DETAILS);
            if (!string.IsNullOrWhiteSpace(final))
                queryParams.Add(ELDABEXConstants.FINAL, final);
                // GetQProperty receives the client and the completed set before Get, which takes
                // only the transaction id, so FINAL has to be added before this line.
                string qProp = GetQProperty(this, queryParams);
                ELDABEXResult<ResponseDataInfo> ret = Get<ResponseDataInfo>(TxnID);
                ReqDataLength = GetRequestLength();
                ResDataLength = GetResponseLength();
                if (ret.Data != null)
                {
                    if (ret.Data.Error == null)
                    {
                        GSTR3Total data = Decrypt<GSTR3Total>(ret.Data);
						result = BuildResult(ret, data);
                        result.AddMetaData(LastJson);
                        result.AddStatusCode(ret.Data.StatusCode);
                        result.AddHttpStatus(ret.HttpStatus);
                    }
                    else
                    {
                        result.AddError(ret.Data.Error);
                        result.AddStatusCode(ret.Data.StatusCode);
                        result.AddHttpStatus(ret.HttpStatus);
                    }
                }
                else
                {
                    result.AddHttpStatus(ret.HttpStatus);
                    result.AddStatusCode(ELDABEXConstants.SERVER_ERROR);
                    result.AddMessage(ret.Message);
					result.AddErrorCode(ret.ErrorCode);
                }
            return result;
        }

        /// <summary>
        /// Sends liability and interest data under the COMPUTE_LIAB action. The request goes out
        /// with Put even though the result type is PostInfo, and the decrypted reply is read as
        /// PostInfo.
        /// </summary>
        public ELDABEXResult<PostInfo> SubmitLiabilitiesAndInterest(string jsn, string TxnID, out long ReqDataLength, out long ResDataLength)
        {
            jsn = jsn.Replace(" ", "");
            ReqDataLength = GSTR3Constants.ReqDataLength2;
            ResDataLength = GSTR3Constants.ResDataLength2;
            ELDABEXResult<PostInfo> result = new ELDABEXResult<PostInfo>();
            action = GSTR3ActionTypes.COMPUTE_LIAB;

            UnsignedDataInfo unsigned = Encrypt<string>(jsn);
            unsigned.Action = GSTR3ActionTypes.COMPUTE_LIAB;
            unsigned.Gstin = GetGSTIN();
            unsigned.RetPeriod = ret_period;
                ELDABEXResult<ResponseDataInfo> ret = Put<UnsignedDataInfo, ResponseDataInfo>(unsigned, TxnID);
                ReqDataLength = GetRequestLength();
                ResDataLength = GetResponseLength();
                // rsp is the same object as ret.Data, held in a local for the checks below.
                var rsp = ret.Data;
                if (rsp != null)
                {
                    if (rsp.Error == null)
                    {
                        var info = Decrypt<PostInfo>(ret.Data);
                        result = BuildResult(ret, info);
                        result.AddMetaData(LastJson);
                        result.AddHttpStatus(ret.HttpStatus);
                        result.AddStatusCode(rsp.StatusCode);
                    }
                    else
                    {
                        result.AddHttpStatus(ret.HttpStatus);
                        result.AddError(rsp.Error);
                        result.AddStatusCode(rsp.StatusCode);
                    }
                }
                else
                {
                    result.AddHttpStatus(ret.HttpStatus);
                    result.AddStatusCode(ELDABEXConstants.SERVER_ERROR);
                    result.AddMessage(ret.Message);
					result.AddErrorCode(ret.ErrorCode);
                }
            return result;
        }

        /// <summary>
        /// Requests GEN_CPTAX as a Get with query parameters and no body. The out parameters are
        /// not refreshed after the call, so they report the ReqDataLength3/ResDataLength3 constants
        /// rather than measured sizes.
        /// </summary>
        public ELDABEXResult<PostInfo> Generate(string TxnID, out long ReqDataLength, out long ResDataLength)
        {
            ReqDataLength = GSTR3Constants.ReqDataLength3;
            ResDataLength = GSTR3Constants.ResDataLength3;
            ELDABEXResult<PostInfo> result = new ELDABEXResult<PostInfo>();
            action = GSTR3ActionTypes.GEN_CPTAX;
            Dictionary<string, string> queryParams = new Dictionary<string, string>();

            queryParams.Add(ELDABEXConstants.ACTION, GSTR3ActionTypes.GEN_CPTAX);
            queryParams.Add(ELDABEXConstants.GSTIN, GetGSTIN());
            queryParams.Add(ELDABEXConstants.RET_PERIOD, ret_period);
                string qProp = GetQProperty(this, queryParams);
                ELDABEXResult<ResponseDataInfo> ret = Get<ResponseDataInfo>(TxnID);
                if (ret.Data != null)
                {
                    if (ret.Data.Error == null)
                    {
                        PostInfo info = Decrypt<PostInfo>(ret.Data);
                        result = BuildResult(ret, info);
                        result.AddMetaData(LastJson);
                        result.AddHttpStatus(ret.HttpStatus);
                        result.AddStatusCode(ret.Data.StatusCode);
                    }
                    else
                    {
                        result.AddError(ret.Data.Error);
                        result.AddStatusCode(ret.Data.StatusCode);
                        result.AddHttpStatus(ret.HttpStatus);
                    }
                }
                else
                {
                    result.AddHttpStatus(ret.HttpStatus);
                    result.AddStatusCode(ELDABEXConstants.SERVER_ERROR);
                    result.AddMessage(ret.Message);
					result.AddErrorCode(ret.ErrorCode);
                }
            return result;
        }

        /// <summary>
        /// Sends OFFSET_LIAB data with Post, whereas GSTR3B_OffsetLiability uses Put for the same
        /// action. As in Generate, the out parameters keep the ReqDataLength4/ResDataLength4
        /// constants.
        /// </summary>
        public ELDABEXResult<PostInfo> SetoffLiability(string jsn, string TxnID, out long ReqDataLength, out long ResDataLength)
        {
            jsn = jsn.Replace(" ", "");
            ReqDataLength = GSTR3Constants.ReqDataLength4;
            ResDataLength = GSTR3Constants.ResDataLength4;
            ELDABEXResult<PostInfo> result = new ELDABEXResult<PostInfo>();
            action = GSTR3ActionTypes.OFFSET_LIAB;
            UnsignedDataInfo unsigned = Encrypt<string>(jsn);
            unsigned.Action = GSTR3ActionTypes.OFFSET_LIAB;
            unsigned.Gstin = GetGSTIN();
            unsigned.RetPeriod = ret_period;
                ELDABEXResult<ResponseDataInfo> ret = Post<UnsignedDataInfo, ResponseDataInfo>(unsigned, TxnID);
                if (ret.Data != null)
                {
                    if (ret.Data.Error == null)
                    {
                        PostInfo info = Decrypt<PostInfo>(ret.Data);
                        result = BuildResult(ret, info);
                        result.AddMetaData(LastJson);
                        result.AddHttpStatus(ret.HttpStatus);
                        result.AddStatusCode(ret.Data.StatusCode);
                    }
                    else
                    {
                        result.AddHttpStatus(ret.HttpStatus);
                        result.AddError(ret.Data.Error);
                        result.AddStatusCode(ret.Data.StatusCode);
                    }
                }
                else
                {
                    result.AddHttpStatus(ret.HttpStatus);
                    result.AddStatusCode(ELDABEXConstants.SERVER_ERROR);
                    result.AddMessage(ret.Message);
					result.AddErrorCode(ret.ErrorCode);
                }
            return result;
        }

        /// <summary>
        /// Posts refund data under SUBMIT_REF. The envelope is a GenerateRequestInfo rather than
        /// the UnsignedDataInfo returned by Encrypt, and the inherited action member is not set
        /// here. Spaces are stripped from jsn as in Save.
        /// </summary>
        public ELDABEXResult<PostInfo> Submit_Refund(string jsn, string TxnID, out long ReqDataLength, out long ResDataLength)
        {
            jsn = jsn.Replace(" ", "");
            ReqDataLength = GSTR3Constants.ReqDataLength5;
            ResDataLength = GSTR3Constants.ResDataLength5;
            ELDABEXResult<PostInfo> result = new ELDABEXResult<PostInfo>();
            string dsc = GetDSC(this);
            // The posted Data and HMAC come from the encrypted refund JSON.
            UnsignedDataInfo unsigned = Encrypt<string>(jsn);
            GenerateRequestInfo genret = new GenerateRequestInfo();
            genret.Data = unsigned.Data;
            genret.HMAC = unsigned.HMAC;
            genret.Action = GSTR3ActionTypes.SUBMIT_REF;
            genret.Gstin = GetGSTIN();
            genret.RetPeriod = ret_period;
                ELDABEXResult<ResponseDataInfo> ret = Post<GenerateRequestInfo, ResponseDataInfo>(genret, TxnID);
                ReqDataLength = GetRequestLength();
                ResDataLength = GetResponseLength();
                if (ret.Data != null)
                {
                    if (ret.Data.Error == null)
                    {
                        // On success, the decrypted reply is read as PostInfo and wrapped by
                        // BuildResult before the status code, metadata and HTTP status are added.
                        PostInfo info = Decrypt<PostInfo>(ret.Data);
                        result = BuildResult(ret, info);
                        result.AddStatusCode(ret.Data.StatusCode);
                        result.AddMetaData(LastJson);
                        result.AddHttpStatus(ret.HttpStatus);
                    }
                    else
                    {
                        result.AddStatusCode(ret.Data.StatusCode);
                        result.AddError(ret.Data.Error);
                        result.AddHttpStatus(ret.HttpStatus);
                    }
                }
                else
                {
                    result.AddHttpStatus(ret.HttpStatus);
                    result.AddStatusCode(ELDABEXConstants.SERVER_ERROR);
                    result.AddMessage(ret.Message);
					result.AddErrorCode(ret.ErrorCode);
                }
            return result;
        }

    }
}

/*
 * Saves, reads and offsets GSTR3B data for the client's GSTIN and period. It uses the same
 * Encrypt/Put and GetQProperty/Get paths as the GSTR3 client and stamps its envelopes and queries
 * with GSTR3ActionTypes values. Replies are turned into results the same way: no data becomes
 * SERVER_ERROR with the call's message and error code, a reply Error passes through with its
 * status code, and a good payload is decrypted, wrapped by BuildResult and given the reply's
 * status code. Each call starts its out parameters from GSTR3BConstants defaults and replaces them
 * with measured sizes.
 */
using ELDABEX.API.GSTR3B;
using System.Collections.Generic;
using System.Net.Http.Headers;

namespace ELDABEX.API
{
    public class GSTR3BApiClient : ELDABEXReturnsClient
    {
        private ELDABEXAuthClient authProvider;
        /// <summary>
        /// Stores the provider and overwrites the shared static publicip with its address, as the
        /// GSTR2A and GSTR3 clients do.
        /// </summary>
        public GSTR3BApiClient(ELDABEXAuthClient provider, string gstin, string ret_period)
            : base(provider, ELDABEXConstants.GSTR3B, gstin, ret_period)
        {
            authProvider = provider;
            ELDABEXConstants.publicip = provider.GetIP();
        }
        /// <summary>
        /// Saves GSTR3B data through Put. All spaces are stripped from jsn first, including those
        /// inside string values, and a null jsn throws before any request is made. The envelope's
        /// Action is GSTR3ActionTypes.SAVE, and the inherited action member is not set.
        /// </summary>
        public ELDABEXResult<PutInfo> Save(string jsn, string TxnID, out long ReqDataLength, out long ResDataLength)
        {
            jsn = jsn.Replace(" ", "");
            ELDABEXResult<PutInfo> result = new ELDABEXResult<PutInfo>();
            ReqDataLength = GSTR3BConstants.ReqDataLength;
            ResDataLength = GSTR3BConstants.ResDataLength;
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
                        // BuildResult replaces result, so metadata, HTTP status and the reply's
                        // status code have to be added after it.
                        result = BuildResult(ret, info);
                        result.AddMetaData(LastJson);
                        result.AddHttpStatus(ret.HttpStatus);
                        result.AddStatusCode(ret.Data.StatusCode);
                    }
                    else
                    {
                        result.AddError(ret.Data.Error);
                        result.AddHttpStatus(ret.HttpStatus);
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
        /// Reads GSTR3B details using the GSTR3 DETAILS action. Unlike GSTR3ApiClient.GetDETAILS,
        /// there is no FINAL option here.
        /// </summary>
        public ELDABEXResult<GSTR3B_GETTOTAL> GetGSTR3BDetails(string TxnID, out long ReqDataLength, out long ResDataLength)
        {
            ELDABEXResult<GSTR3B_GETTOTAL> result = new ELDABEXResult<GSTR3B_GETTOTAL>();
            ReqDataLength = GSTR3BConstants.ReqDataLength1;
            ResDataLength = GSTR3BConstants.ResDataLength1;
            var queryParams = new Dictionary<string, string>();
            queryParams.Add(ELDABEXConstants.ACTION, GSTR3ActionTypes.DETAILS);
            queryParams.Add(ELDABEXConstants.GSTIN, GetGSTIN());
            queryParams.Add(ELDABEXConstants.RET_PERIOD, ret_period);
                var qProp = GetQProperty(this, queryParams);
                ELDABEXResult<ResponseDataInfo> ret = Get<ResponseDataInfo>(TxnID);
                ReqDataLength = GetRequestLength();
                ResDataLength = GetResponseLength();
                if (ret.Data != null)
                {
                    if (ret.Data.Error == null)
                    {
                        GSTR3B_GETTOTAL gstr3BData = Decrypt<GSTR3B_GETTOTAL>(ret.Data);
                        result = BuildResult(ret, gstr3BData);
                        result.AddMetaData(LastJson);
                        // Besides LastJson, this result also carries the inherited
                        // jsonData_Actual, read after Decrypt. This is the only call in these
                        // clients that attaches it.
                        result.AddJsonData(jsonData_Actual);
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
        /// Offsets the GSTR3B liability with Put under OFFSET_LIAB and returns PutInfo.
        /// GSTR3ApiClient.SetoffLiability instead posts the same action and returns PostInfo, and
        /// unlike that method, this one refreshes its out parameters after the call.
        /// </summary>
        public ELDABEXResult<PutInfo> GSTR3B_OffsetLiability(string jsn, string TxnID, out long ReqDataLength, out long ResDataLength)
        {
            jsn = jsn.Replace(" ", "");
            ReqDataLength = GSTR3BConstants.ReqDataLength2;
            ResDataLength = GSTR3BConstants.ResDataLength2;
            ELDABEXResult<PutInfo> result = new ELDABEXResult<PutInfo>();
            UnsignedDataInfo unsigned = Encrypt<string>(jsn);
            unsigned.Action = GSTR3ActionTypes.OFFSET_LIAB;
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
    }
}

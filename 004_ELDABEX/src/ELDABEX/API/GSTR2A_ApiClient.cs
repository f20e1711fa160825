/*
 * Fetches sections of GSTR2A data for the client's GSTIN. Each of the three read calls builds a
 * parameter set with the action, the GSTIN, the return period and an optional party TIN, hands it
 * with the client to GetQProperty, and then issues Get with the transaction id. The encrypted
 * reply is first decrypted to text. If that text contains the AUTH_TOKEN constant, it is read as a
 * TokenResponse and flagged INVALIDATE; otherwise it is read as a GSTR2ATotal, and a per-call
 * mapper turns it into the data returned. A missing reply or a reply carrying an Error becomes a
 * status code on the result rather than an exception, and the out parameters report the sizes of
 * the request and response.
 */
using ELDABEX.API.GSTR2A;
using System.Collections.Generic;
namespace ELDABEX.API
{
    /// <summary>
    /// Client for the GSTR2A read calls. Each call returns a ELDABEXResult carrying a status code, the
    /// HTTP status and the raw JSON, and reports request and response sizes through its out
    /// parameters.
    /// </summary>
    public partial class GSTR2A_ApiClient : ELDABEXReturnsClient
    {
        private ELDABEXAuthClient authProvider;
        public GSTR2A_ApiClient(ELDABEXAuthClient provider, string gstin, string ret_period)
            : base(provider, ELDABEXConstants.GSTR2A, gstin, ret_period)
        {
            authProvider = provider;
            // publicip is a static value on ELDABEXConstants, so it is shared by every client, and
            // the most recently constructed client decides it.
            ELDABEXConstants.publicip = provider.GetIP();
        }

        /// <summary>
        /// Returns B2B data for the GSTIN and the period given at construction. The out parameters
        /// are first set to GSTR2AConstants defaults, because C# requires every out parameter to be
        /// assigned, and are replaced with measured sizes once Get returns.
        /// </summary>
        public ELDABEXResult<List<GSTR2AB2b>> GetB2BInvoices(string PartyTIN, string TxnID, out long ReqDataLength, out long ResDataLength)
        {
            var result = new ELDABEXResult<List<GSTR2AB2b>>();
            ReqDataLength = GSTR2AConstants.ReqDataLength;
            ResDataLength = GSTR2AConstants.ResDataLength;
            var queryParams = new Dictionary<string, string>();
            queryParams.Add(ELDABEXConstants.ACTION, GSTR2AActionTypes.B2B);
            queryParams.Add(ELDABEXConstants.GSTIN, GetGSTIN());
            queryParams.Add(ELDABEXConstants.RET_PERIOD, ret_period);
            //only add party tin if it is not NULL or EMPTTY
            if (!string.IsNullOrWhiteSpace(PartyTIN))
            {
                // Only null, empty or whitespace-only values are skipped, so a TIN with
                // surrounding spaces is sent exactly as given.
                queryParams.Add(ELDABEXConstants.TIN, PartyTIN);
            }

            // GetQProperty receives this client and the finished parameter set, while Get below
            // takes only the transaction id, so every parameter has to be added before this call.
            string unusedQProperty = GetQProperty(this, queryParams);

            ELDABEXResult<ResponseDataInfo> ret = Get<ResponseDataInfo>(TxnID);

            // These overwrite the defaults with the sizes of the exchange just made, so they must
            // come after Get.
            ReqDataLength = GetRequestLength();
            ResDataLength = GetResponseLength();

            // There are three outcomes. No data maps to SERVER_ERROR with the call's message and
            // error code. Data carrying an Error passes that error and its status code through.
            // Anything else is decrypted below.
            if (ret.Data != null)
            {
                if (ret.Data.Error == null)
                {
                    var jscode = DecryptJson(ret.Data);
                    // When the decrypted text is null or whitespace, neither branch runs, and the
                    // caller gets the empty result created at the start, with no status code or
                    // HTTP status added.
                    if (!string.IsNullOrWhiteSpace(jscode))
                    {
                        // This is a plain substring test on the whole decrypted text, so any reply
                        // containing the AUTH_TOKEN constant anywhere is treated as a token
                        // response instead of invoice data.
                        if (jscode.Contains(ELDABEXConstants.AUTH_TOKEN))
                        {
                            var rsp = Decrypt<TokenResponse>(ret.Data);
                            result.AddStatusCode(ELDABEXConstants.INVALIDATE);
                            result.AddData(rsp);
                            result.AddMetaData(LastJson);
                            result.AddHttpStatus(ret.HttpStatus);
                        }
                        else
                        {
                            var originalJson = Decrypt<GSTR2ATotal>(ret.Data);
                            // BuildResult replaces the result object, so the metadata, status and
                            // HTTP status are added after it; adding them earlier would put them
                            // on the discarded instance. MapJson2Metadata converts the decrypted
                            // total into the data for this result.
                            result = BuildResult(ret, MapJson2Metadata(originalJson));
                            result.AddMetaData(LastJson);
                            // Success is reported with the fixed ONLINE_RETURN code, not the
                            // StatusCode carried in the reply.
                            result.AddStatusCode(ELDABEXConstants.ONLINE_RETURN);
                            result.AddHttpStatus(ret.HttpStatus);
                        }
                    }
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
        /// Same flow as GetB2BInvoices, with the CDN action and the ReqDataLength1/ResDataLength1
        /// defaults. Its ret_period parameter hides the inherited ret_period, so the query carries
        /// the period passed here, not the one given to the constructor. A client built for one
        /// period can therefore fetch CDN data for another.
        /// </summary>
        public ELDABEXResult<List<GSTR2ACdn>> GetCDNInvoices(string PartyTIN, string ret_period, string TxnID, out long ReqDataLength, out long ResDataLength)
        {
            var result = new ELDABEXResult<List<GSTR2ACdn>>();
            ReqDataLength = GSTR2AConstants.ReqDataLength1;
            ResDataLength = GSTR2AConstants.ResDataLength1;
            var queryParams = new Dictionary<string, string>();
            queryParams.Add(ELDABEXConstants.ACTION, GSTR2AActionTypes.CDN);
            queryParams.Add(ELDABEXConstants.GSTIN, GetGSTIN());
            queryParams.Add(ELDABEXConstants.RET_PERIOD, ret_period);
            //only add party tin if it is not NULL or EMPTTY
            if (!string.IsNullOrWhiteSpace(PartyTIN))
            {
                queryParams.Add(ELDABEXConstants.TIN, PartyTIN);
            }

            string unusedQProperty = GetQProperty(this, queryParams);

            ELDABEXResult<ResponseDataInfo> ret = Get<ResponseDataInfo>(TxnID);

            ReqDataLength = GetRequestLength();
            ResDataLength = GetResponseLength();

            if (ret.Data != null)
            {
                if (ret.Data.Error == null)
                {
                    var jscode = DecryptJson(ret.Data);
                    if (!string.IsNullOrWhiteSpace(jscode))
                    {
                        if (jscode.Contains(ELDABEXConstants.AUTH_TOKEN))
                        {
                            var rsp = Decrypt<TokenResponse>(ret.Data);
                            result.AddStatusCode(ELDABEXConstants.INVALIDATE);
                            result.AddData(rsp);
                            result.AddMetaData(LastJson);
                            result.AddHttpStatus(ret.HttpStatus);
                        }
                        else
                        {
                            var originalJson = Decrypt<GSTR2ATotal>(ret.Data);
                            // MapJson converts the total here instead of MapJson2Metadata. The
                            // metadata and status steps still follow BuildResult for the same
                            // reason as in GetB2BInvoices.
                            result = BuildResult(ret, MapJson(originalJson));
                            result.AddMetaData(LastJson);
                            result.AddStatusCode(ELDABEXConstants.ONLINE_RETURN);
                            result.AddHttpStatus(ret.HttpStatus);
                        }
                    }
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
        /// Same flow as GetB2BInvoices for the ISD action. It uses the constructor's return period,
        /// the ReqDataLength2/ResDataLength2 defaults, and MapJson1 to convert the decrypted total.
        /// </summary>
        public ELDABEXResult<List<GSTR2AIsd>> GetISDCredit(string PartyTIN, string TxnID, out long ReqDataLength, out long ResDataLength)
        {
            var result = new ELDABEXResult<List<GSTR2AIsd>>();
            ReqDataLength = GSTR2AConstants.ReqDataLength2;
            ResDataLength = GSTR2AConstants.ResDataLength2;
            var queryParams = new Dictionary<string, string>();
            queryParams.Add(ELDABEXConstants.ACTION, GSTR2AActionTypes.ISD);
            queryParams.Add(ELDABEXConstants.GSTIN, GetGSTIN());
            queryParams.Add(ELDABEXConstants.RET_PERIOD, ret_period);
            //only add party tin if it is not NULL or EMPTTY
            if (!string.IsNullOrWhiteSpace(PartyTIN))
            {
                queryParams.Add(ELDABEXConstants.TIN, PartyTIN);
            }

            string unusedQProperty = GetQProperty(this, queryParams);

            ELDABEXResult<ResponseDataInfo> ret = Get<ResponseDataInfo>(TxnID);

            ReqDataLength = GetRequestLength();
            ResDataLength = GetResponseLength();

            if (ret.Data != null)
            {
                if (ret.Data.Error == null)
                {
                    var jscode = DecryptJson(ret.Data);
                    if (!string.IsNullOrWhiteSpace(jscode))
                    {
                        // As in the other two reads, a reply containing the token constant returns
                        // INVALIDATE instead of ISD data.
                        if (jscode.Contains(ELDABEXConstants.AUTH_TOKEN))
                        {
                            var rsp = Decrypt<TokenResponse>(ret.Data);
                            result.AddStatusCode(ELDABEXConstants.INVALIDATE);
                            result.AddData(rsp);
                            result.AddMetaData(LastJson);
                            result.AddHttpStatus(ret.HttpStatus);
                        }
                        else
                        {
                            var originalJson = Decrypt<GSTR2ATotal>(ret.Data);
                            result = BuildResult(ret, MapJson1(originalJson));
                            result.AddMetaData(LastJson);
                            result.AddStatusCode(ELDABEXConstants.ONLINE_RETURN);
                            result.AddHttpStatus(ret.HttpStatus);
                        }
                    }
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
    }
}

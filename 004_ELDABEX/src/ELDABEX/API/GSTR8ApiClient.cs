/*
 * Calls a remote returns service for one taxpayer and one period, both fixed when the client is
 * built and handed to the base returns client together with the GSTR8 return name. Save and
 * SaveRefund encrypt caller JSON and send it with Put. SubmitRefund sends a request object with
 * Post. Each Get method collects GSTIN, period, action and any optional filters, issues a Get,
 * decrypts the reply and returns one part of it. Every method sorts the reply by the same three
 * checks: transport code, presence of a body, and an error object inside the body. Request and
 * response sizes and LastJson are read back from instance members after each call; they are not
 * returned by the call itself.
 */
namespace ELDABEX.API
{
    using ELDABEX.ReturnsService;
    using ELDABEX.Authentication;
    using ELDABEX.API.GSTR8;
    using System.Collections.Generic;
    using System.Linq;

    /// <summary>
    /// GSTR8 API implementation class
    /// </summary>
    public class GSTR8ApiClient : ELDABEXReturnsClient
    {
        /// <summary>
        /// Holds the same auth provider that the constructor also passes to the base client.
        /// </summary>
        ELDABEXAuthClient aug;
        #region "API DEFINTIONS"

        /// <summary>
        ///  Initializes a new instance of GSTR8ApiClient class
        /// </summary>
        public GSTR8ApiClient(ELDABEXAuthClient provider, string gstin, string ret_period)
            : base(provider, ELDABEXConstants.GSTR8String, gstin, ret_period)
        {
            // The provider must not be null: get_ip is called on it right after this assignment,
            // and a null reference would throw there.
            aug = provider;
            // This writes a static field, so constructing any client replaces the public IP that
            // every other client reads from ELDABEXConstants.
            ELDABEXConstants.publicip = provider.get_ip();
        }

        /// <summary>
        /// Save the Return
        /// </summary>
        public ELDABEXResult<PutInfo> Save(string jsn, string TxnID, out long ReqDataLength, out long ResDataLength)
        {
            // RemoveJunk runs before encryption, so whatever it strips never reaches the service.
            // SaveRefund has no such step and encrypts its jsn unchanged.
            jsn = ELDABEXCommon.RemoveJunk(jsn);
            // These zeros only satisfy the rule that out parameters must be assigned. Both values
            // are overwritten from instance members as soon as Put returns, before any branch is
            // taken.
            ReqDataLength = 0;
            ResDataLength = 0;
            // The caller gets this object back on every failure path, with error fields written
            // into it. On success it is discarded and replaced by the object BuildResult returns.
            ELDABEXResult<PutInfo> n = new ELDABEXResult<PutInfo>();
            // The instance action is assigned before Encrypt and Put run, so any base code that
            // reads it during those calls sees the put action. p.action below repeats the same
            // value inside the payload.
            this.action = ELDABEXConstants.putString;

            UnsignedDataInfo p;
            // Encrypt turns the cleaned JSON into an UnsignedDataInfo. The action, GSTIN and
            // period are written onto that wrapper afterwards as plain fields, so they are not
            // part of the encrypted content.
            p = base.Encrypt<string>(jsn);

            p.action = ELDABEXConstants.putString;
            p.gstin = this.gstin;
            p.ret_period = this.ret_period;

            // TxnID travels with the request. The result is judged below in three steps, in this
            // order: the transport code, then whether a body came back, then whether that body
            // holds an error object.
            ELDABEXResult<ResponseDataInfo> responseResult = base.Put<UnsignedDataInfo, ResponseDataInfo>(p, TxnID);
            // Both sizes are copied only after Put has returned, so they carry whatever the
            // instance holds at that moment.
            ReqDataLength = this.ReqDataLength;
            ResDataLength = this.ResDataLength;
            // Only the success code leads on to the body checks. Any other code goes to the final
            // else branch, which copies that code and both message texts.
            if (responseResult.ErrorCode == ELDABEXConstants.API_SUCESS_CODE)
            {
                if (responseResult.Result != null)
                {
                    // A body that carries an error object is never decrypted. Decryption runs only
                    // when the error member is null.
                    if (responseResult.Result.error == null)
                    {
                        // The decrypted PutInfo and the transport result are merged by BuildResult
                        // into a new result, which replaces n completely.
                        PutInfo t = base.Decrypt<PutInfo>(responseResult.Result);
                        n = base.BuildResult(responseResult, t);
                        // LastJson is taken from instance state, not from the response, so it is
                        // set after BuildResult has produced the new object.
                        n.LastJson = LastJson;
                    }
                    else
                    {
                        // The service's error_cd list replaces ErrorList. ErrorCode, ErrorMessage
                        // and ErrorMessageDetailed are not written in this branch and keep the
                        // values the constructor gave them.
                        n.ErrorList = responseResult.Result.error.error_cd;
                    }

                }
                else
                {
                    // EMPTY_RESPONSE_ERROR is appended to the existing list, which the constructor
                    // of ELDABEXResult must therefore have created.
                    n.ErrorList.Add(ELDABEXConstants.EMPTY_RESPONSE_ERROR);
                    // A success code with no body is turned into INVALID_JSON, with
                    // EMPTY_RESPONSE_ERROR in ErrorList as the stated cause.
                    n.ErrorCode = ELDABEXConstants.INVALID_JSON;
                }
            }
            else
            {
                // The failing transport code is recorded twice: appended to ErrorList and set as
                // ErrorCode. Both message texts are copied unchanged.
                n.ErrorList.Add(responseResult.ErrorCode);
                n.ErrorCode = responseResult.ErrorCode;
                n.ErrorMessage = responseResult.ErrorMessage;
                n.ErrorMessageDetailed = responseResult.ErrorMessageDetailed;
            }
            // n is either the object built by BuildResult or the default object with its error
            // fields filled in.
            return n;
        }

        /// <summary>
        /// Get the B2B records present with the returns system for the given tax period that have not yet been filed or accepted, set to originate/originated from the TIN for which an authentication session has been established
        /// </summary>
        public ELDABEXResult<List<GSTR8_B2b>> GetB2B(string TxnID, out long ReqDataLength, out long ResDataLength, string PartyTIN, string from_time)
        {
            // Follows the same outcome rules as Save, but reads with a Get built from query
            // parameters. The result holds only the b2b list taken from the decrypted reply.
            ELDABEXResult<List<GSTR8_B2b>> result = new ELDABEXResult<List<GSTR8_B2b>>();
            ReqDataLength = 0;
            ResDataLength = 0;
            // Entries are added as GSTIN, return period, action, then the optional filters. For
            // example, PartyTIN "" with from_time null leaves three entries; a real PartyTIN with
            // an empty from_time gives four.
            Dictionary<string, string> dict = new Dictionary<string, string>();
            AddRequestParameter(dict, ELDABEXConstants.GSTIN_PARAM, this.gstin);
            AddRequestParameter(dict, ELDABEXConstants.RETURN_PERIOD_UPPERCASE_PARAM, ret_period);
            AddRequestParameter(dict, ELDABEXConstants.ACTION, ELDABEXConstants.getB2BString);
            // IsNullOrEmpty treats null and "" the same, so either value leaves out the
            // counterparty filter instead of sending an empty one.
            if (!string.IsNullOrEmpty(PartyTIN))
            {
                AddRequestParameter(dict, ELDABEXConstants.CTIN_PARAM, PartyTIN);
            }
            // from_time follows the same rule on its own, so it can be sent with or without
            // PartyTIN.
            if (!string.IsNullOrEmpty(from_time))
            {
                AddRequestParameter(dict, ELDABEXConstants.FROM_TIME_PARAM, from_time);
            }
            string requestParams = GenerateQueryString(dict);
            // GenerateQueryString sets the address that Get sends; Get receives only the transaction id.
            ELDABEXResult<ResponseDataInfo> responseResult = base.Get<ResponseDataInfo>(TxnID);
            // Sizes are read after Get returns, as in Save, and are copied on every path before
            // any branch is taken.
            ReqDataLength = this.ReqDataLength;
            ResDataLength = this.ResDataLength;
            if (responseResult.ErrorCode == ELDABEXConstants.API_SUCESS_CODE)
            {
                if (responseResult.Result != null)
                {
                    if (responseResult.Result.error == null)
                    {
                        // The reply decrypts to the whole GSTR8Total shape. Only its b2b member is
                        // passed on, so any other sections in the same reply are dropped here.
                        GSTR8Total json = base.Decrypt<GSTR8Total>(responseResult.Result);
                        result = base.BuildResult<List<GSTR8_B2b>>(responseResult, json.b2b);
                        result.LastJson = LastJson;
                    }
                    else
                    {
                        // As in Save, the service's error codes replace ErrorList, and ErrorCode
                        // and both messages are left as constructed.
                        result.ErrorList = responseResult.Result.error.error_cd;
                    }
                }
                else
                {
                    // A success code with an empty body is reported as INVALID_JSON, with
                    // EMPTY_RESPONSE_ERROR added to the list.
                    result.ErrorList.Add(ELDABEXConstants.EMPTY_RESPONSE_ERROR);
                    result.ErrorCode = ELDABEXConstants.INVALID_JSON;
                }
            }
            else
            {
                // A transport failure copies its code into both ErrorList and ErrorCode, together
                // with both messages.
                result.ErrorList.Add(responseResult.ErrorCode);
                result.ErrorCode = responseResult.ErrorCode;
                result.ErrorMessage = responseResult.ErrorMessage;
                result.ErrorMessageDetailed = responseResult.ErrorMessageDetailed;
            }
            return result;
        }

        /// <summary>
        /// Get the B2BA records present with the returns system for the given tax period that have not yet been filed or accepted, set to originate/originated from the TIN for which an authentication session has been established
        /// </summary>
        public ELDABEXResult<List<GSTR8_B2ba>> GetB2BA(string TxnID, out long ReqDataLength, out long ResDataLength, string PartyTIN)
        {
            // Same flow as GetB2B except that there is no from_time filter. PartyTIN is still
            // optional and is sent only when non-empty.
            ELDABEXResult<List<GSTR8_B2ba>> result = new ELDABEXResult<List<GSTR8_B2ba>>();
            ReqDataLength = 0;
            ResDataLength = 0;
            Dictionary<string, string> dict = new Dictionary<string, string>();
            AddRequestParameter(dict, ELDABEXConstants.GSTIN_PARAM, this.gstin);
            
            
            AddRequestParameter(dict, ELDABEXConstants.RETURN_PERIOD_UPPERCASE_PARAM, ret_period);
            
            
            // The action value is the only thing that separates this request from GetB2B when
            // PartyTIN is given.
            AddRequestParameter(dict, ELDABEXConstants.ACTION, ELDABEXConstants.getB2BaString);

            if (!string.IsNullOrEmpty(PartyTIN))
            {
                AddRequestParameter(dict, ELDABEXConstants.CTIN_PARAM, PartyTIN);
            }

            string requestParams = GenerateQueryString(dict);
            ELDABEXResult<ResponseDataInfo> responseResult = base.Get<ResponseDataInfo>(TxnID);
            ReqDataLength = this.ReqDataLength;
            ResDataLength = this.ResDataLength;
            if (responseResult.ErrorCode == ELDABEXConstants.API_SUCESS_CODE)
            {
                if (responseResult.Result != null)
                {
                    if (responseResult.Result.error == null)
                    {
                        GSTR8Total json = base.Decrypt<GSTR8Total>(responseResult.Result);
                        // Only the b2ba member of the decrypted GSTR8Total is returned.
                        result = base.BuildResult<List<GSTR8_B2ba>>(responseResult, json.b2ba);
                        result.LastJson = LastJson;
                    }
                    else
                    {
                        result.ErrorList = responseResult.Result.error.error_cd;
                    }
                }
                else
                {
                    result.ErrorList.Add(ELDABEXConstants.EMPTY_RESPONSE_ERROR);
                    result.ErrorCode = ELDABEXConstants.INVALID_JSON;
                }
            }
            else
            {
                result.ErrorList.Add(responseResult.ErrorCode);
                result.ErrorCode = responseResult.ErrorCode;
                result.ErrorMessage = responseResult.ErrorMessage;
                result.ErrorMessageDetailed = responseResult.ErrorMessageDetailed;
            }
            return result;
        }

        /// <summary>
        /// Get the B2CS records present with the returns system for the given tax period that have not yet been filed or accepted, set to originate/originated from the TIN for which an authentication session has been established
        /// </summary>
        public ELDABEXResult<List<GSTR8_B2c>> GetB2C(string TxnID, out long ReqDataLength, out long ResDataLength)
        {
            // Takes no filters, so the query always holds exactly three entries: GSTIN, period and
            // action.
            ELDABEXResult<List<GSTR8_B2c>> result = new ELDABEXResult<List<GSTR8_B2c>>();
            ReqDataLength = 0;
            ResDataLength = 0;
            Dictionary<string, string> dict = new Dictionary<string, string>();
            AddRequestParameter(dict, ELDABEXConstants.GSTIN_PARAM, this.gstin);
            
            
            AddRequestParameter(dict, ELDABEXConstants.RETURN_PERIOD_UPPERCASE_PARAM, ret_period);
            
            
            AddRequestParameter(dict, ELDABEXConstants.ACTION, ELDABEXConstants.getB2CsString);

            string requestParams = GenerateQueryString(dict);
            ELDABEXResult<ResponseDataInfo> responseResult = base.Get<ResponseDataInfo>(TxnID);
            ReqDataLength = this.ReqDataLength;
            ResDataLength = this.ResDataLength;
            if (responseResult.ErrorCode == ELDABEXConstants.API_SUCESS_CODE)
            {
                if (responseResult.Result != null)
                {
                    if (responseResult.Result.error == null)
                    {
                        GSTR8Total json = base.Decrypt<GSTR8Total>(responseResult.Result);
                        // The b2c member is handed to BuildResult. The rest of the decrypted
                        // GSTR8Total is not kept.
                        result = base.BuildResult<List<GSTR8_B2c>>(responseResult, json.b2c);
                        result.LastJson = LastJson;
                    }
                    else
                    {
                        result.ErrorList = responseResult.Result.error.error_cd;
                    }
                }
                else
                {
                    result.ErrorList.Add(ELDABEXConstants.EMPTY_RESPONSE_ERROR);
                    result.ErrorCode = ELDABEXConstants.INVALID_JSON;
                }
            }
            else
            {
                result.ErrorList.Add(responseResult.ErrorCode);
                result.ErrorCode = responseResult.ErrorCode;
                result.ErrorMessage = responseResult.ErrorMessage;
                result.ErrorMessageDetailed = responseResult.ErrorMessageDetailed;
            }
            return result;
        }

        /// <summary>
        /// Get the records present with the returns system for the given tax period that have not yet been filed or accepted, set to originate/originated from the TIN for which an authentication session has been established
        /// </summary>
        public ELDABEXResult<List<GSTR8_B2ca>> GetB2CA(string TxnID, out long ReqDataLength, out long ResDataLength)
        {
            // Same filter-free shape as GetB2C, with its own action value.
            ELDABEXResult<List<GSTR8_B2ca>> result = new ELDABEXResult<List<GSTR8_B2ca>>();
            ReqDataLength = 0;
            ResDataLength = 0;
            Dictionary<string, string> dict = new Dictionary<string, string>();
            AddRequestParameter(dict, ELDABEXConstants.GSTIN_PARAM, this.gstin);
            
            
            AddRequestParameter(dict, ELDABEXConstants.RETURN_PERIOD_UPPERCASE_PARAM, ret_period);
            
            
            AddRequestParameter(dict, ELDABEXConstants.ACTION, ELDABEXConstants.getB2CAString);

            string requestParams = GenerateQueryString(dict);
            ELDABEXResult<ResponseDataInfo> responseResult = base.Get<ResponseDataInfo>(TxnID);
            ReqDataLength = this.ReqDataLength;
            ResDataLength = this.ResDataLength;
            if (responseResult.ErrorCode == ELDABEXConstants.API_SUCESS_CODE)
            {
                if (responseResult.Result != null)
                {
                    if (responseResult.Result.error == null)
                    {
                        GSTR8Total json = base.Decrypt<GSTR8Total>(responseResult.Result);
                        // Only the b2ca member of the decrypted reply reaches the caller.
                        result = base.BuildResult<List<GSTR8_B2ca>>(responseResult, json.b2ca);
                        result.LastJson = LastJson;
                    }
                    else
                    {
                        result.ErrorList = responseResult.Result.error.error_cd;
                    }
                }
                else
                {
                    result.ErrorList.Add(ELDABEXConstants.EMPTY_RESPONSE_ERROR);
                    result.ErrorCode = ELDABEXConstants.INVALID_JSON;
                }
            }
            else
            {
                result.ErrorList.Add(responseResult.ErrorCode);
                result.ErrorCode = responseResult.ErrorCode;
                result.ErrorMessage = responseResult.ErrorMessage;
                result.ErrorMessageDetailed = responseResult.ErrorMessageDetailed;
            }
            return result;
        }

        /// <summary>
        /// Get the CDNR records present with the returns system for the given tax period that have not yet been filed or accepted, set to originate/originated from the TIN for which an authentication session has been established
        /// </summary>
        public ELDABEXResult<List<GSTR8_Cdnr>> GetCDNR(string TxnID, out long ReqDataLength, out long ResDataLength, string PartyTIN, string from_time)
        {
            // Takes the same two optional filters as GetB2B, under the same rule: each one is
            // added only when it is non-null and non-empty.
            ELDABEXResult<List<GSTR8_Cdnr>> result = new ELDABEXResult<List<GSTR8_Cdnr>>();
            ReqDataLength = 0;
            ResDataLength = 0;
            Dictionary<string, string> dict = new Dictionary<string, string>();
            AddRequestParameter(dict, ELDABEXConstants.GSTIN_PARAM, this.gstin);
            
            
            AddRequestParameter(dict, ELDABEXConstants.RETURN_PERIOD_UPPERCASE_PARAM, ret_period);
            
            
            AddRequestParameter(dict, ELDABEXConstants.ACTION, ELDABEXConstants.getCdnrString);
            // Either filter alone gives four entries, both together give five, and neither gives
            // three.
            if (!string.IsNullOrEmpty(PartyTIN))
            {
                AddRequestParameter(dict, ELDABEXConstants.CTIN_PARAM, PartyTIN);
            }
            if (!string.IsNullOrEmpty(from_time))
            {
                AddRequestParameter(dict, ELDABEXConstants.FROM_TIME_PARAM, from_time);
            }
            string requestParams = GenerateQueryString(dict);
            ELDABEXResult<ResponseDataInfo> responseResult = base.Get<ResponseDataInfo>(TxnID);
            ReqDataLength = this.ReqDataLength;
            ResDataLength = this.ResDataLength;
            if (responseResult.ErrorCode == ELDABEXConstants.API_SUCESS_CODE)
            {
                if (responseResult.Result != null)
                {
                    if (responseResult.Result.error == null)
                    {
                        GSTR8Total json = base.Decrypt<GSTR8Total>(responseResult.Result);
                        // The CDNR list is read from the crn member of GSTR8Total, not from a
                        // member named after cdnr. Any change to that shape must keep this
                        // mapping.
                        result = base.BuildResult<List<GSTR8_Cdnr>>(responseResult, json.crn);
                        result.LastJson = LastJson;
                    }
                    else
                    {
                        result.ErrorList = responseResult.Result.error.error_cd;
                    }
                }
                else
                {
                    result.ErrorList.Add(ELDABEXConstants.EMPTY_RESPONSE_ERROR);
                    result.ErrorCode = ELDABEXConstants.INVALID_JSON;
                }
            }
            else
            {
                result.ErrorList.Add(responseResult.ErrorCode);
                result.ErrorCode = responseResult.ErrorCode;
                result.ErrorMessage = responseResult.ErrorMessage;
                result.ErrorMessageDetailed = responseResult.ErrorMessageDetailed;
            }
            return result;
        }

        /// <summary>
        /// Get the CDNRA records present with the returns system for the given tax period that have not yet been filed or accepted, set to originate/originated from the TIN for which an authentication session has been established
        /// </summary>
        public ELDABEXResult<List<GSTR8_Cdnra>> GetCDNRA(string TxnID, out long ReqDataLength, out long ResDataLength, string PartyTIN, string from_time)
        {
            // Built like GetCDNR: GSTIN, period and action, plus PartyTIN and from_time only when
            // they are non-empty.
            ELDABEXResult<List<GSTR8_Cdnra>> result = new ELDABEXResult<List<GSTR8_Cdnra>>();
            ReqDataLength = 0;
            ResDataLength = 0;
            Dictionary<string, string> dict = new Dictionary<string, string>();
            AddRequestParameter(dict, ELDABEXConstants.GSTIN_PARAM, this.gstin);
            AddRequestParameter(dict, ELDABEXConstants.RETURN_PERIOD_UPPERCASE_PARAM, ret_period);
            AddRequestParameter(dict, ELDABEXConstants.ACTION, ELDABEXConstants.getCDNRaString);
            if (!string.IsNullOrEmpty(PartyTIN))
            {
                AddRequestParameter(dict, ELDABEXConstants.CTIN_PARAM, PartyTIN);
            }
            if (!string.IsNullOrEmpty(from_time))
            {
                AddRequestParameter(dict, ELDABEXConstants.FROM_TIME_PARAM, from_time);
            }
            string requestParams = GenerateQueryString(dict);
            ELDABEXResult<ResponseDataInfo> responseResult = base.Get<ResponseDataInfo>(TxnID);
            ReqDataLength = this.ReqDataLength;
            ResDataLength = this.ResDataLength;
            if (responseResult.ErrorCode == ELDABEXConstants.API_SUCESS_CODE)
            {
                if (responseResult.Result != null)
                {
                    if (responseResult.Result.error == null)
                    {
                        GSTR8Total json = base.Decrypt<GSTR8Total>(responseResult.Result);
                        // Returns the crna member, the amended counterpart of the crn list used by
                        // GetCDNR.
                        result = base.BuildResult<List<GSTR8_Cdnra>>(responseResult, json.crna);
                        result.LastJson = LastJson;
                    }
                    else
                    {
                        result.ErrorList = responseResult.Result.error.error_cd;
                    }
                }
                else
                {
                    result.ErrorList.Add(ELDABEXConstants.EMPTY_RESPONSE_ERROR);
                    result.ErrorCode = ELDABEXConstants.INVALID_JSON;
                }
            }
            else
            {
                result.ErrorList.Add(responseResult.ErrorCode);
                result.ErrorCode = responseResult.ErrorCode;
                result.ErrorMessage = responseResult.ErrorMessage;
                result.ErrorMessageDetailed = responseResult.ErrorMessageDetailed;
            }
            return result;
        }

        /// <summary>
        /// Get the CDNUR records present with the returns system for the given tax period that have not yet been filed or accepted, set to originate/originated from the TIN for which an authentication session has been established
        /// </summary>
        public ELDABEXResult<List<GSTR8_Cdnur>> GetCDNUR(string TxnID, out long ReqDataLength, out long ResDataLength)
        {
            // No counterparty or time filter is accepted, so the query always has three entries.
            ELDABEXResult<List<GSTR8_Cdnur>> result = new ELDABEXResult<List<GSTR8_Cdnur>>();
            ReqDataLength = 0;
            ResDataLength = 0;
            Dictionary<string, string> dict = new Dictionary<string, string>();
            AddRequestParameter(dict, ELDABEXConstants.GSTIN_PARAM, this.gstin);
            
            
            AddRequestParameter(dict, ELDABEXConstants.RETURN_PERIOD_UPPERCASE_PARAM, ret_period);
            
            
            AddRequestParameter(dict, ELDABEXConstants.ACTION, ELDABEXConstants.getCDNURString);

            string requestParams = GenerateQueryString(dict);
            ELDABEXResult<ResponseDataInfo> responseResult = base.Get<ResponseDataInfo>(TxnID);
            ReqDataLength = this.ReqDataLength;
            ResDataLength = this.ResDataLength;
            if (responseResult.ErrorCode == ELDABEXConstants.API_SUCESS_CODE)
            {
                if (responseResult.Result != null)
                {
                    if (responseResult.Result.error == null)
                    {
                        GSTR8Total json = base.Decrypt<GSTR8Total>(responseResult.Result);
                        // Only the cdnur member of the decrypted GSTR8Total is returned.
                        result = base.BuildResult<List<GSTR8_Cdnur>>(responseResult, json.cdnur);
                        result.LastJson = LastJson;
                    }
                    else
                    {
                        result.ErrorList = responseResult.Result.error.error_cd;
                    }
                }
                else
                {
                    result.ErrorList.Add(ELDABEXConstants.EMPTY_RESPONSE_ERROR);
                    result.ErrorCode = ELDABEXConstants.INVALID_JSON;
                }
            }
            else
            {
                result.ErrorList.Add(responseResult.ErrorCode);
                result.ErrorCode = responseResult.ErrorCode;
                result.ErrorMessage = responseResult.ErrorMessage;
                result.ErrorMessageDetailed = responseResult.ErrorMessageDetailed;
            }
            return result;
        }

        /// <summary>
        /// Get the CDNURA records present with the returns system for the given tax period that have not yet been filed or accepted, set to originate/originated from the TIN for which an authentication session has been established
        /// </summary>
        public ELDABEXResult<List<CreditDebitNoteUnregistered>> GetCDNURA(string TxnID, out long ReqDataLength, out long ResDataLength)
        {
            // The element type here is CreditDebitNoteUnregistered, not a GSTR8_ type, but it is
            // still read out of GSTR8Total.
            ELDABEXResult<List<CreditDebitNoteUnregistered>> result = new ELDABEXResult<List<CreditDebitNoteUnregistered>>();
            ReqDataLength = 0;
            ResDataLength = 0;
            Dictionary<string, string> dict = new Dictionary<string, string>();
            AddRequestParameter(dict, ELDABEXConstants.GSTIN_PARAM, this.gstin);
            
            
            AddRequestParameter(dict, ELDABEXConstants.RETURN_PERIOD_UPPERCASE_PARAM, ret_period);
            
            
            AddRequestParameter(dict, ELDABEXConstants.ACTION, ELDABEXConstants.getCDNURaString);

            string requestParams = GenerateQueryString(dict);
            ELDABEXResult<ResponseDataInfo> responseResult = base.Get<ResponseDataInfo>(TxnID);
            ReqDataLength = this.ReqDataLength;
            ResDataLength = this.ResDataLength;
            if (responseResult.ErrorCode == ELDABEXConstants.API_SUCESS_CODE)
            {
                if (responseResult.Result != null)
                {
                    if (responseResult.Result.error == null)
                    {
                        GSTR8Total json = base.Decrypt<GSTR8Total>(responseResult.Result);
                        // The cdnura member is passed on; the other sections of the reply are not
                        // kept.
                        result = base.BuildResult<List<CreditDebitNoteUnregistered>>(responseResult, json.cdnura);
                        result.LastJson = LastJson;
                    }
                    else
                    {
                        result.ErrorList = responseResult.Result.error.error_cd;
                    }
                }
                else
                {
                    result.ErrorList.Add(ELDABEXConstants.EMPTY_RESPONSE_ERROR);
                    result.ErrorCode = ELDABEXConstants.INVALID_JSON;
                }
            }
            else
            {
                result.ErrorList.Add(responseResult.ErrorCode);
                result.ErrorCode = responseResult.ErrorCode;
                result.ErrorMessage = responseResult.ErrorMessage;
                result.ErrorMessageDetailed = responseResult.ErrorMessageDetailed;
            }
            return result;
        }

        /// <summary>
        /// Get the TCS records present with the returns system for the given tax period that have not yet been filed or accepted, set to originate/originated from the TIN for which an authentication session has been established
        /// </summary>
        public ELDABEXResult<List<TcsDetail>> GetTCS(string TxnID, out long ReqDataLength, out long ResDataLength)
        {
            // Filter-free like GetB2C: three query entries, with the TCS action.
            ELDABEXResult<List<TcsDetail>> result = new ELDABEXResult<List<TcsDetail>>();
            ReqDataLength = 0;
            ResDataLength = 0;
            Dictionary<string, string> dict = new Dictionary<string, string>();
            AddRequestParameter(dict, ELDABEXConstants.GSTIN_PARAM, this.gstin);
            
            
            AddRequestParameter(dict, ELDABEXConstants.RETURN_PERIOD_UPPERCASE_PARAM, ret_period);
            
            
            AddRequestParameter(dict, ELDABEXConstants.ACTION, ELDABEXConstants.getTcsString);

            string requestParams = GenerateQueryString(dict);
            ELDABEXResult<ResponseDataInfo> responseResult = base.Get<ResponseDataInfo>(TxnID);
            ReqDataLength = this.ReqDataLength;
            ResDataLength = this.ResDataLength;
            if (responseResult.ErrorCode == ELDABEXConstants.API_SUCESS_CODE)
            {
                if (responseResult.Result != null)
                {
                    if (responseResult.Result.error == null)
                    {
                        GSTR8Total json = base.Decrypt<GSTR8Total>(responseResult.Result);
                        // Only the tcs member of the decrypted reply is returned.
                        result = base.BuildResult<List<TcsDetail>>(responseResult, json.tcs);
                        result.LastJson = LastJson;
                    }
                    else
                    {
                        result.ErrorList = responseResult.Result.error.error_cd;
                    }
                }
                else
                {
                    result.ErrorList.Add(ELDABEXConstants.EMPTY_RESPONSE_ERROR);
                    result.ErrorCode = ELDABEXConstants.INVALID_JSON;
                }
            }
            else
            {
                result.ErrorList.Add(responseResult.ErrorCode);
                result.ErrorCode = responseResult.ErrorCode;
                result.ErrorMessage = responseResult.ErrorMessage;
                result.ErrorMessageDetailed = responseResult.ErrorMessageDetailed;
            }
            return result;
        }

        /// <summary>
        /// Get the TCSA records present with the returns system for the given tax period that have not yet been filed or accepted, set to originate/originated from the TIN for which an authentication session has been established
        /// </summary>
        public ELDABEXResult<List<TcsAmendment>> GetTCSA(string TxnID, out long ReqDataLength, out long ResDataLength)
        {
            // Same shape as GetTCS, with the amendment action instead.
            ELDABEXResult<List<TcsAmendment>> result = new ELDABEXResult<List<TcsAmendment>>();
            ReqDataLength = 0;
            ResDataLength = 0;
            Dictionary<string, string> dict = new Dictionary<string, string>();
            AddRequestParameter(dict, ELDABEXConstants.GSTIN_PARAM, this.gstin);
            
            
            AddRequestParameter(dict, ELDABEXConstants.RETURN_PERIOD_UPPERCASE_PARAM, ret_period);
            
            
            AddRequestParameter(dict, ELDABEXConstants.ACTION, ELDABEXConstants.getTcsaString);

            string requestParams = GenerateQueryString(dict);
            ELDABEXResult<ResponseDataInfo> responseResult = base.Get<ResponseDataInfo>(TxnID);
            ReqDataLength = this.ReqDataLength;
            ResDataLength = this.ResDataLength;
            if (responseResult.ErrorCode == ELDABEXConstants.API_SUCESS_CODE)
            {
                if (responseResult.Result != null)
                {
                    if (responseResult.Result.error == null)
                    {
                        GSTR8Total json = base.Decrypt<GSTR8Total>(responseResult.Result);
                        // The tcsa member is handed to BuildResult.
                        result = base.BuildResult<List<TcsAmendment>>(responseResult, json.tcsa);
                        result.LastJson = LastJson;
                    }
                    else
                    {
                        result.ErrorList = responseResult.Result.error.error_cd;
                    }
                }
                else
                {
                    result.ErrorList.Add(ELDABEXConstants.EMPTY_RESPONSE_ERROR);
                    result.ErrorCode = ELDABEXConstants.INVALID_JSON;
                }
            }
            else
            {
                result.ErrorList.Add(responseResult.ErrorCode);
                result.ErrorCode = responseResult.ErrorCode;
                result.ErrorMessage = responseResult.ErrorMessage;
                result.ErrorMessageDetailed = responseResult.ErrorMessageDetailed;
            }
            return result;
        }

        /// <summary>
        /// Get the Summary for the given tax period that have not yet been filed or accepted, set to originate/originated from the TIN for which an authentication session has been established
        /// </summary>
        public ELDABEXResult<GSTR8_SUMMARY> GetSummary(string TxnID, out long ReqDataLength, out long ResDataLength, string fnl)
        {
            // The optional fnl value is sent under FLAG_PARAM. Unlike the list getters, this
            // method returns the whole decrypted GSTR8_SUMMARY rather than one member.
            ELDABEXResult<GSTR8_SUMMARY> result = new ELDABEXResult<GSTR8_SUMMARY>();
            ReqDataLength = 0;
            ResDataLength = 0;
            Dictionary<string, string> dict = new Dictionary<string, string>();
            AddRequestParameter(dict, ELDABEXConstants.GSTIN_PARAM, this.gstin);
            
            
            AddRequestParameter(dict, ELDABEXConstants.RETURN_PERIOD_UPPERCASE_PARAM, ret_period);
            
            
            AddRequestParameter(dict, ELDABEXConstants.ACTION, ELDABEXConstants.getGSTR8Summary);
            // fnl null or "" leaves three query entries. Any other value, for example "Y", adds a
            // fourth.
            if (!string.IsNullOrEmpty(fnl))
            {
                AddRequestParameter(dict, ELDABEXConstants.FLAG_PARAM, fnl);
            }
            string requestParams = GenerateQueryString(dict);
            ELDABEXResult<ResponseDataInfo> responseResult = base.Get<ResponseDataInfo>(TxnID);
            ReqDataLength = this.ReqDataLength;
            ResDataLength = this.ResDataLength;
            if (responseResult.ErrorCode == ELDABEXConstants.API_SUCESS_CODE)
            {
                if (responseResult.Result != null)
                {
                    if (responseResult.Result.error == null)
                    {
                        // The summary is decrypted to GSTR8_SUMMARY, not to GSTR8Total, and passed
                        // to BuildResult without change.
                        GSTR8_SUMMARY json = base.Decrypt<GSTR8_SUMMARY>(responseResult.Result);
                        result = base.BuildResult<GSTR8_SUMMARY>(responseResult, json);
                        result.LastJson = LastJson;
                    }
                    else
                    {
                        result.ErrorList = responseResult.Result.error.error_cd;
                    }
                }
                else
                {
                    result.ErrorList.Add(ELDABEXConstants.EMPTY_RESPONSE_ERROR);
                    result.ErrorCode = ELDABEXConstants.INVALID_JSON;
                }
            }
            else
            {
                result.ErrorList.Add(responseResult.ErrorCode);
                result.ErrorCode = responseResult.ErrorCode;
                result.ErrorMessage = responseResult.ErrorMessage;
                result.ErrorMessageDetailed = responseResult.ErrorMessageDetailed;
            }
            return result;
        }

        /// <summary>
        /// Get the refund records present with the returns system for the given tax period that have not yet been filed or accepted, set to originate/originated from the TIN for which an authentication session has been established
        /// </summary>
        public ELDABEXResult<GSTR8_RefClaim> GetRefund(string TxnID, out long ReqDataLength, out long ResDataLength)
        {
            // The refund getter takes no filters and sends GSTIN, period and its own action.
            ELDABEXResult<GSTR8_RefClaim> result = new ELDABEXResult<GSTR8_RefClaim>();
            ReqDataLength = 0;
            ResDataLength = 0;
            Dictionary<string, string> dict = new Dictionary<string, string>();
            AddRequestParameter(dict, ELDABEXConstants.GSTIN_PARAM, this.gstin);
            
            
            AddRequestParameter(dict, ELDABEXConstants.RETURN_PERIOD_UPPERCASE_PARAM, ret_period);
            
            
            AddRequestParameter(dict, ELDABEXConstants.ACTION, ELDABEXConstants.getRefundString);

            string requestParams = GenerateQueryString(dict);
            ELDABEXResult<ResponseDataInfo> responseResult = base.Get<ResponseDataInfo>(TxnID);
            ReqDataLength = this.ReqDataLength;
            ResDataLength = this.ResDataLength;
            if (responseResult.ErrorCode == ELDABEXConstants.API_SUCESS_CODE)
            {
                if (responseResult.Result != null)
                {
                    if (responseResult.Result.error == null)
                    {
                        // The reply is decrypted as GSTR8_SUMMARY and only its refclm member is
                        // returned. Refund data therefore comes from the summary shape, not from
                        // GSTR8Total.
                        GSTR8_SUMMARY json = base.Decrypt<GSTR8_SUMMARY>(responseResult.Result);
                        result = base.BuildResult<GSTR8_RefClaim>(responseResult, json.refclm);
                        result.LastJson = LastJson;
                    }
                    else
                    {
                        result.ErrorList = responseResult.Result.error.error_cd;
                    }
                }
                else
                {
                    result.ErrorList.Add(ELDABEXConstants.EMPTY_RESPONSE_ERROR);
                    result.ErrorCode = ELDABEXConstants.INVALID_JSON;
                }
            }
            else
            {
                result.ErrorList.Add(responseResult.ErrorCode);
                result.ErrorCode = responseResult.ErrorCode;
                result.ErrorMessage = responseResult.ErrorMessage;
                result.ErrorMessageDetailed = responseResult.ErrorMessageDetailed;
            }
            return result;
        }

        /// <summary>
        /// Get the records present with the returns system for the given tax period that have not yet been filed or accepted, set to originate/originated from the TIN for which an authentication session has been established
        /// </summary>
        public ELDABEXResult<GSTR8_Txpd> GetTaxPaid(string TxnID, out long ReqDataLength, out long ResDataLength)
        {
            // Same flow as GetRefund, with the tax-paid action.
            ELDABEXResult<GSTR8_Txpd> result = new ELDABEXResult<GSTR8_Txpd>();
            ReqDataLength = 0;
            ResDataLength = 0;
            Dictionary<string, string> dict = new Dictionary<string, string>();
            AddRequestParameter(dict, ELDABEXConstants.GSTIN_PARAM, this.gstin);
            AddRequestParameter(dict, ELDABEXConstants.RETURN_PERIOD_UPPERCASE_PARAM, ret_period);
            AddRequestParameter(dict, ELDABEXConstants.ACTION, ELDABEXConstants.GetTaxPaidString);
            string requestParams = GenerateQueryString(dict);
            ELDABEXResult<ResponseDataInfo> responseResult = base.Get<ResponseDataInfo>(TxnID);
            ReqDataLength = this.ReqDataLength;
            ResDataLength = this.ResDataLength;
            if (responseResult.ErrorCode == ELDABEXConstants.API_SUCESS_CODE)
            {
                if (responseResult.Result != null)
                {
                    if (responseResult.Result.error == null)
                    {
                        // Only the txpd member of the decrypted GSTR8_SUMMARY is returned to the
                        // caller.
                        GSTR8_SUMMARY json = base.Decrypt<GSTR8_SUMMARY>(responseResult.Result);
                        result = base.BuildResult<GSTR8_Txpd>(responseResult, json.txpd);
                        result.LastJson = LastJson;
                    }
                    else
                    {
                        result.ErrorList = responseResult.Result.error.error_cd;
                    }
                }
                else
                {
                    result.ErrorList.Add(ELDABEXConstants.EMPTY_RESPONSE_ERROR);
                    result.ErrorCode = ELDABEXConstants.INVALID_JSON;
                }
            }
            else
            {
                result.ErrorList.Add(responseResult.ErrorCode);
                result.ErrorCode = responseResult.ErrorCode;
                result.ErrorMessage = responseResult.ErrorMessage;
                result.ErrorMessageDetailed = responseResult.ErrorMessageDetailed;
            }
            return result;
        }

        /// <summary>
        /// Saves the refund
        /// </summary>
        public ELDABEXResult<PutInfo> SaveRefund(string jsn, string TxnID, out long ReqDataLength, out long ResDataLength)
        {
            // Same steps as Save: zero the out values, set the action, encrypt, Put, then the
            // three-step check of the reply.
            ReqDataLength = 0;
            ResDataLength = 0;
            ELDABEXResult<PutInfo> n = new ELDABEXResult<PutInfo>();
            // The instance action is set to the save-refund value before Encrypt and Put, just as
            // Save sets its own action.
            this.action = ELDABEXConstants.SaveRefundString;

            UnsignedDataInfo p;
            // jsn goes to Encrypt exactly as the caller passed it; the RemoveJunk step that Save
            // applies does not happen here.
            p = base.Encrypt<string>(jsn);

            p.action = ELDABEXConstants.SaveRefundString;
            p.gstin = this.gstin;
            p.ret_period = this.ret_period;

            // The encrypted wrapper is sent with Put under TxnID, and the refund action, GSTIN and
            // period are set on it as plain fields.
            ELDABEXResult<ResponseDataInfo> responseResult = base.Put<UnsignedDataInfo, ResponseDataInfo>(p, TxnID);
            ReqDataLength = this.ReqDataLength;
            ResDataLength = this.ResDataLength;
            if (responseResult.ErrorCode == ELDABEXConstants.API_SUCESS_CODE)
            {
                if (responseResult.Result != null)
                {
                    if (responseResult.Result.error == null)
                    {
                        // An error-free reply is decrypted as PutInfo and merged by BuildResult,
                        // then LastJson is copied from the instance.
                        PutInfo t = base.Decrypt<PutInfo>(responseResult.Result);
                        n = base.BuildResult(responseResult, t);
                        n.LastJson = LastJson;
                    }
                    else
                    {
                        n.ErrorList = responseResult.Result.error.error_cd;
                    }

                }
                else
                {
                    n.ErrorList.Add(ELDABEXConstants.EMPTY_RESPONSE_ERROR);
                    n.ErrorCode = ELDABEXConstants.INVALID_JSON;
                }
            }
            else
            {
                n.ErrorList.Add(responseResult.ErrorCode);
                n.ErrorCode = responseResult.ErrorCode;
                n.ErrorMessage = responseResult.ErrorMessage;
                n.ErrorMessageDetailed = responseResult.ErrorMessageDetailed;
            }
            return n;
        }

        /// <summary>
        /// Submit the records present with the returns system for the given tax period that have not yet been filed or accepted, set to originate/originated from the TIN for which an authentication session has been established
        /// </summary>
        public ELDABEXResult<PostInfo> SubmitRefund(string TxnID, out long ReqDataLength, out long ResDataLength)
        {
            ReqDataLength = 0;
            ResDataLength = 0;

            // A fresh default result that is returned on the failure paths, as in the other
            // methods.
            ELDABEXResult<PostInfo> n = new ELDABEXResult<PostInfo>();
            Dictionary<string, string> dict = new Dictionary<string, string>();
            // The query entries are added in the order GSTIN, action, period, unlike the getters'
            // order of GSTIN, period, action.
            AddRequestParameter(dict, ELDABEXConstants.GSTIN_PARAM, this.gstin);
            AddRequestParameter(dict, ELDABEXConstants.ACTION, ELDABEXConstants.SubmitRefundString);
            AddRequestParameter(dict, ELDABEXConstants.RETURN_PERIOD_UPPERCASE_PARAM, ret_period);
            string requestParams = GenerateQueryString(dict);

            // The body is a GenerateRequestInfo filled directly with the same action, GSTIN and
            // period as the query. Unlike the Put payloads, it does not pass through Encrypt.
            GenerateRequestInfo jsonPayload = new GenerateRequestInfo();
            jsonPayload.action = ELDABEXConstants.SubmitRefundString;
            jsonPayload.gstin = this.gstin;
            jsonPayload.ret_period = this.ret_period;

            // Post is used here instead of Put. The reply is still judged by the same three steps.
            ELDABEXResult<ResponseDataInfo> responseResult = base.Post<GenerateRequestInfo, ResponseDataInfo>(jsonPayload, TxnID);
            ReqDataLength = this.ReqDataLength;
            ResDataLength = this.ResDataLength;
            if (responseResult.ErrorCode == ELDABEXConstants.API_SUCESS_CODE)
            {
                if (responseResult.Result != null)
                {
                    if (responseResult.Result.error == null)
                    {
                        // Even though the request body was not encrypted, an error-free reply is
                        // still decrypted, this time as PostInfo.
                        PostInfo t = base.Decrypt<PostInfo>(responseResult.Result);
                        n = base.BuildResult(responseResult, t);
                        n.LastJson = LastJson;
                    }
                    else
                    {
                        n.ErrorList = responseResult.Result.error.error_cd;
                    }
                }
                else
                {
                    n.ErrorList.Add(ELDABEXConstants.EMPTY_RESPONSE_ERROR);
                    n.ErrorCode = ELDABEXConstants.INVALID_JSON;
                }
            }
            else
            {
                n.ErrorList.Add(responseResult.ErrorCode);
                n.ErrorCode = responseResult.ErrorCode;
                n.ErrorMessage = responseResult.ErrorMessage;
                n.ErrorMessageDetailed = responseResult.ErrorMessageDetailed;
            }

            // Returns either the BuildResult object or the default one with its error fields set.
            return n;
        }
        #endregion
    }
}

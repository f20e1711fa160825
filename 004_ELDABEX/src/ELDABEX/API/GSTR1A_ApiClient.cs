/*
 * Sends GSTR-1A return data and fetches its summary and invoice sections through the encrypted
 * request helpers inherited from ELDABEXReturnsClient. Save encrypts a JSON payload, stamps it
 * with the action, gstin and return period, and Puts it. Each Get method collects its query values
 * in a dictionary, hands them to GetSignatureString, then calls Get with the transaction ID. Every
 * method copies the base's request and response sizes into its out parameters, then sorts the
 * reply into one of three cases: no parsed result, a server error description, or a payload to
 * decrypt. Base fields such as action, LastJson, ReqDataLength and ResDataLength belong to the
 * instance and are read back right after each call.
 */
using System;
using System.Collections.Generic;
using ELDABEX.API;
using ELDABEX.AppConfig;
using ELDABEX.AppLog;
using ELDABEX.API.Model;
using ELDABEX.API.GSTR1A;
using ELDABEX.CryptographyUtil;
using ELDABEX.RALVOTRO;
using ELDABEX.Util;
using ELDABEX.DBContext;

namespace ELDABEX.API
{
    /// <summary>
    /// An instance is fixed to the gstin and ret_period given to its constructor, and every request
    /// reads them from the base fields, so another taxpayer or period needs a new instance.
    /// </summary>
    public class GSTR1A_ApiClient : ELDABEXReturnsClient
    {
        /// <summary>
        /// Holds the same provider that is passed to the base constructor; in the code shown, it is
        /// read only in the constructor to fetch the public IP.
        /// </summary>
        private ELDABEXAuthClient authProvider;
        /// <summary>
        /// The base constructor receives the save_gstr1a constant along with the provider, gstin
        /// and period, even though the Get methods later name other actions in their parameters.
        /// </summary>
        public GSTR1A_ApiClient(ELDABEXAuthClient provider, string gstin, string ret_period) : base(provider, API.APIConstants.save_gstr1a, gstin, ret_period)
        {
            authProvider = provider;
            // This writes a static field on ELDABEXConstants, so creating any instance changes the
            // public IP value seen by all other code that reads it.
            ELDABEXConstants.publicip = authProvider.GetPublicIP();
        }
        /// <summary>
        /// The out lengths are the base's ReqDataLength and ResDataLength read after Put returns,
        /// so they describe this call's request and response. The returned object carries either
        /// the decrypted PutInfo, an ErrorDesc, or the HTTP status and raw JSON.
        /// </summary>
        public ELDABEXResult<PutInfo> Save(string jsn,string TxnID, out long ReqDataLength, out long ResDataLength)
        {
            // The JSON passes through RemoveJunk before encryption, so the encrypted payload is the
            // transformed text, not the caller's original string.
            jsn = ELDABEXCommon.RemoveJunk(jsn);
            ELDABEXResult<PutInfo> rslt = ELDABEXResult<PutInfo>.New();
            ReqDataLength = 0L; ResDataLength = 0L;
            // The save action is stored on the client's action field here and again on the
            // encrypted envelope below, so the base and the payload name the same action.
            this.action = API.APIConstants.save_action;
            // Encrypt wraps the cleaned JSON in an UnsignedDataInfo. The next three calls stamp it
            // with action, gstin and period before it is sent.
            UnsignedDataInfo info1 = this.Encrypt(jsn);
            info1.UpdateAction(API.APIConstants.save_action);
            info1.UpdateGstin(this.gstin);
            info1.UpdateRetPeriod(ret_period);
            // The caller's TxnID goes with the Put. The reply comes back as a ResponseDataInfo
            // that still needs decrypting.
            ELDABEXResult<ResponseDataInfo> res = this.Put<UnsignedDataInfo, ResponseDataInfo>(info1, TxnID);

            //Logging Information
            ReqDataLength = this.ReqDataLength;
            ResDataLength = this.ResDataLength;
            // A null Result means there was no response body to work with, so only transport
            // details are copied. Otherwise ErrorDesc decides between the error branch and
            // decryption.
            if (res.Result != null)
            {
                if (res.Result.ErrorDesc == null)
                {
                    // BuildResult returns a new result object that replaces the one from New().
                    // LastJSON, ReturnType and ErrorLine must therefore be set after this line, or
                    // they would be lost.
                    PutInfo result = this.Decrypt<PutInfo>(res.Result);
                    rslt = this.BuildResult<PutInfo>(res, result);
                    rslt.LastJSON = this.LastJson;

                    //Set Return Type
                    rslt.ReturnType = res.Result.HMAC;

                    //Set Error Line
                    rslt.ErrorLine = res.ErrorLine;

                }
                else
                {
                    rslt.ErrorDesc = res.Result.ErrorDesc;
                    // On a server error the HMAC field is still copied into ReturnType, so callers
                    // get it whether or not the save succeeded.
                    rslt.ReturnType = res.Result.HMAC;

                    //Set Error Line
                    rslt.ErrorLine = res.ErrorLine;

                }
            }
            else
            {
                // ReturnType is set to an empty string rather than left unset, and the HTTP status
                // and raw JSON are kept so the caller can see why no result was parsed.
                rslt.ErrorLine = res.ErrorLine;
                rslt.ReturnType = string.Empty;
                rslt.HTTPStatusCode = res.HTTPStatusCode;
                rslt.JsonResponse = res.JsonResponse;
            }

            return rslt;
        }
        /// <summary>
        /// Optional filters are sent only when non-blank. For example, with PARTY_TIN "" and a
        /// from_time given, the dictionary holds four entries: gstin, period, from_time and the b2b
        /// action.
        /// </summary>
        public ELDABEXResult<GSTR1ATotal> GetB2BInvoices(string PARTY_TIN, string from_time, string TxnID, out long ReqDataLength, out long ResDataLength, string action_required = "")
        {
            ELDABEXResult<GSTR1ATotal> rslt = ELDABEXResult<GSTR1ATotal>.New();
            ReqDataLength = 0L; ResDataLength = 0L;
            Dictionary<string, string> m_parms = new Dictionary<string, string>();
            m_parms.AddValue(Constants.action_gstin, this.gstin);
            m_parms.AddValue(Constants.action_ret_period, this.ret_period);
            // IsBlankOrEmpty skips blank or empty values, so an empty default such as
            // action_required "" adds no flag entry.
            if (!PARTY_TIN.IsBlankOrEmpty()) m_parms.AddValue(API.APIConstants.action_pan, PARTY_TIN);
            if (!from_time.IsBlankOrEmpty()) m_parms.AddValue(API.APIConstants.action_from_time, from_time);
            if (!action_required.IsBlankOrEmpty()) m_parms.AddValue(API.APIConstants.action_flag, action_required);
            m_parms.AddValue(Constants.action, API.APIConstants.summary_b2b_action);

            // The parameters are passed to GetSignatureString before the request. Get itself
            // receives only the TxnID.
            string sigData = this.GetSignatureString(m_parms);
            // Get carries only the TxnID here. The query values and the out lengths are not passed
            // to it.
            ELDABEXResult<ResponseDataInfo> res = this.Get<ResponseDataInfo>(TxnID);

            //Logging Information
            ReqDataLength = this.ReqDataLength;
            ResDataLength = this.ResDataLength;
            if (res.Result != null)
            {
                if (res.Result.ErrorDesc == null)
                {
                    // A case-insensitive "EVC" in the HMAC field means the payload is decrypted as
                    // a TokenResponse instead of invoice data. The result is not rebuilt, so it
                    // stays the instance from New() with only the token fields filled in.
                    if (res.Result.HMAC.ContainsIgnoreCase("EVC"))
                    {
                        TokenResponse resultToken = this.Decrypt<TokenResponse>(res.Result);
                        rslt.TxnID = res.Result.HMAC;
                        rslt.TokenResponse = resultToken;
                        rslt.LastJSON = this.LastJson;

                        //Set Error Line
                        rslt.ErrorLine = res.ErrorLine;

                    }
                    else
                    {
                        // This is the normal data path. Here BuildResult supplies the result
                        // object, and the HMAC text is then stored as TxnID.
                        GSTR1ATotal result = this.Decrypt<GSTR1ATotal>(res.Result);
                        rslt = this.BuildResult<GSTR1ATotal>(res, result);
                        rslt.LastJSON = this.LastJson;
                        rslt.TxnID = res.Result.HMAC;

                        rslt.ErrorLine = res.ErrorLine;


                    }

                }
                else
                {
                    // The server's error description is passed through. TxnID still takes the HMAC
                    // text, so callers can match the failure to its transaction.
                    rslt.ErrorDesc = res.Result.ErrorDesc;
                    rslt.TxnID = res.Result.HMAC;
                    rslt.ErrorLine = res.ErrorLine;
                }
            }
            else
            {
                // TxnID is cleared to an empty string when there is no parsed result. The HTTP
                // status and raw JSON remain the only details of the failure.
                rslt.ErrorLine = res.ErrorLine;
                rslt.TxnID = string.Empty;
                rslt.HTTPStatusCode = res.HTTPStatusCode;
                rslt.JsonResponse = res.JsonResponse;
            }
            return rslt;
        }

        /// <summary>
        /// This method takes no filters: only gstin, period and the summary action are collected.
        /// It differs from the other Get methods in also returning Schema_ActualJSON.
        /// </summary>
        public ELDABEXResult<GSTR1ATotal> GetGSTR1ASummary(string TxnID, out long ReqDataLength, out long ResDataLength)
        {
            ELDABEXResult<GSTR1ATotal> rslt = ELDABEXResult<GSTR1ATotal>.New();
            ReqDataLength = 0L; ResDataLength = 0L;
            Dictionary<string, string> m_parms = new Dictionary<string, string>();
            m_parms.AddValue(Constants.action_gstin, gstin);
            m_parms.AddValue(Constants.action_ret_period, this.ret_period);
            m_parms.AddValue(Constants.action, API.APIConstants.summary_gstr1a_action);
            string sigData = this.GetSignatureString(m_parms);
            ELDABEXResult<ResponseDataInfo> res = this.Get<ResponseDataInfo>(TxnID);

            //Logging Information
            ReqDataLength = this.ReqDataLength;
            ResDataLength = this.ResDataLength;
            if (res.Result != null)
            {
                if (res.Result.ErrorDesc == null)
                {
                    if (res.Result.HMAC.ContainsIgnoreCase("EVC"))
                    {
                        TokenResponse resultToken = this.Decrypt<TokenResponse>(res.Result);
                        rslt.TxnID = res.Result.HMAC;
                        rslt.TokenResponse = resultToken;
                        rslt.LastJSON = this.LastJson;
                        // jsonData_Actual is read from the base after Decrypt, so it is set on
                        // both the token branch and the data branch.
                        rslt.Schema_ActualJSON = this.jsonData_Actual;

                        //Set Error Line
                        rslt.ErrorLine = res.ErrorLine;
                    }
                    else
                    {
                        GSTR1ATotal result = this.Decrypt<GSTR1ATotal>(res.Result);
                        rslt = this.BuildResult<GSTR1ATotal>(res, result);
                        rslt.LastJSON = this.LastJson;
                        // This line sets Schema_ActualJSON after BuildResult, because the rebuilt
                        // object would not carry a value assigned before the rebuild.
                        rslt.Schema_ActualJSON = this.jsonData_Actual;
                        rslt.TxnID = res.Result.HMAC;

                        rslt.ErrorLine = res.ErrorLine;
                    }

                }
                else
                {
                    rslt.ErrorDesc = res.Result.ErrorDesc;
                    rslt.TxnID = res.Result.HMAC;
                    rslt.ErrorLine = res.ErrorLine;
                }
            }
            else
            {
                rslt.ErrorLine = res.ErrorLine;
                rslt.TxnID = string.Empty;
                rslt.HTTPStatusCode = res.HTTPStatusCode;
                rslt.JsonResponse = res.JsonResponse;
            }
            return rslt;
            
        }
        /// <summary>
        /// This method accepts PARTY_TIN and the action flag but no from_time, so only those two
        /// optional entries can be added to the summary_b2ba request.
        /// </summary>
        public ELDABEXResult<GSTR1ATotal> GetB2BAInvoices(string PARTY_TIN, string TxnID, out long ReqDataLength, out long ResDataLength, string action_required = "")
        {
            ELDABEXResult<GSTR1ATotal> rslt = ELDABEXResult<GSTR1ATotal>.New();
            ReqDataLength = 0L; ResDataLength = 0L;
            Dictionary<string, string> m_parms = new Dictionary<string, string>();
            m_parms.AddValue(Constants.action_gstin, this.gstin);
            m_parms.AddValue(Constants.action_ret_period, this.ret_period);
            if (!PARTY_TIN.IsBlankOrEmpty()) m_parms.AddValue(API.APIConstants.action_pan, PARTY_TIN);

            // An empty default action_required leaves the flag out. Any non-blank text is passed
            // through unchanged.
            if (!action_required.IsBlankOrEmpty()) m_parms.AddValue(API.APIConstants.action_flag, action_required);
            m_parms.AddValue(Constants.action, API.APIConstants.summary_b2ba_action);

            string sigData = this.GetSignatureString(m_parms);
            ELDABEXResult<ResponseDataInfo> res = this.Get<ResponseDataInfo>(TxnID);

            //Logging Information
            ReqDataLength = this.ReqDataLength;
            ResDataLength = this.ResDataLength;
            if (res.Result != null)
            {
                if (res.Result.ErrorDesc == null)
                {
                    // The same EVC test as in the other Get methods chooses between a
                    // TokenResponse and GSTR1ATotal.
                    if (res.Result.HMAC.ContainsIgnoreCase("EVC"))
                    {
                        TokenResponse resultToken = this.Decrypt<TokenResponse>(res.Result);
                        rslt.TxnID = res.Result.HMAC;
                        rslt.TokenResponse = resultToken;
                        rslt.LastJSON = this.LastJson;

                        //Set Error Line
                        rslt.ErrorLine = res.ErrorLine;

                    }
                    else
                    {
                        GSTR1ATotal result = this.Decrypt<GSTR1ATotal>(res.Result);
                        rslt = this.BuildResult<GSTR1ATotal>(res, result);
                        rslt.LastJSON = this.LastJson;
                        rslt.TxnID = res.Result.HMAC;

                        rslt.ErrorLine = res.ErrorLine;
                    }
                }
                else
                {
                    rslt.ErrorDesc = res.Result.ErrorDesc;
                    rslt.TxnID = res.Result.HMAC;
                    rslt.ErrorLine = res.ErrorLine;
                }
            }
            else
            {
                // Without a parsed result, only the error line, HTTP status and raw JSON reach the
                // caller.
                rslt.ErrorLine = res.ErrorLine;
                rslt.TxnID = string.Empty;
                rslt.HTTPStatusCode = res.HTTPStatusCode;
                rslt.JsonResponse = res.JsonResponse;
            }
            return rslt;
        }
        /// <summary>
        /// This method filters by from_time and the flag only. Unlike the B2B methods, it takes no
        /// party parameter.
        /// </summary>
        public ELDABEXResult<GSTR1ATotal> GetCDNInvoices(string from_time, string TxnID, out long ReqDataLength, out long ResDataLength, string action_required = "")
        {
            ELDABEXResult<GSTR1ATotal> rslt = ELDABEXResult<GSTR1ATotal>.New();
            ReqDataLength = 0L; ResDataLength = 0L;
            Dictionary<string, string> m_parms = new Dictionary<string, string>();
            m_parms.AddValue(Constants.action_gstin, this.gstin);
            m_parms.AddValue(Constants.action_ret_period, this.ret_period);
            // Here the action entry is added before the optional entries, while the B2B methods
            // add it last. Nothing shown depends on this order.
            m_parms.AddValue(Constants.action, API.APIConstants.Get_CDN_Invoices_action);
            if (!from_time.IsBlankOrEmpty()) m_parms.AddValue(API.APIConstants.action_from_time, from_time);
            if (!action_required.IsBlankOrEmpty()) m_parms.AddValue(API.APIConstants.action_flag, action_required);

            string sigData = this.GetSignatureString(m_parms);
            ELDABEXResult<ResponseDataInfo> res = this.Get<ResponseDataInfo>(TxnID);

            //Logging Information
            ReqDataLength = this.ReqDataLength;
            ResDataLength = this.ResDataLength;
            if (res.Result != null)
            {
                if (res.Result.ErrorDesc == null)
                {
                    // A TokenResponse reply leaves Result at the default from New(), so callers
                    // must check TokenResponse before reading invoice data.
                    if (res.Result.HMAC.ContainsIgnoreCase("EVC"))
                    {
                        TokenResponse resultToken = this.Decrypt<TokenResponse>(res.Result);
                        rslt.TxnID = res.Result.HMAC;
                        rslt.TokenResponse = resultToken;
                        rslt.LastJSON = this.LastJson;

                        //Set Error Line
                        rslt.ErrorLine = res.ErrorLine;

                    }
                    else
                    {
                        GSTR1ATotal result = this.Decrypt<GSTR1ATotal>(res.Result);
                        rslt = this.BuildResult<GSTR1ATotal>(res, result);
                        rslt.LastJSON = this.LastJson;
                        rslt.TxnID = res.Result.HMAC;

                        rslt.ErrorLine = res.ErrorLine;


                    }

                }
                else
                {
                    rslt.ErrorDesc = res.Result.ErrorDesc;
                    rslt.TxnID = res.Result.HMAC;
                    rslt.ErrorLine = res.ErrorLine;
                }
            }
            else
            {
                // This is the transport-failure branch, with the same handling as the other Get
                // methods.
                rslt.ErrorLine = res.ErrorLine;
                rslt.TxnID = string.Empty;
                rslt.HTTPStatusCode = res.HTTPStatusCode;
                rslt.JsonResponse = res.JsonResponse;
            }
            return rslt;
        }
        /// <summary>
        /// The only optional value is the flag. The dictionary holds three entries when
        /// action_required is blank and four when it is given.
        /// </summary>
        public ELDABEXResult<GSTR1ATotal> GetCDNAInvoicesstr(string TxnID, out long ReqDataLength, out long ResDataLength, string action_required = "")
        {
            ELDABEXResult<GSTR1ATotal> rslt = ELDABEXResult<GSTR1ATotal>.New();
            ReqDataLength = 0L; ResDataLength = 0L;
            Dictionary<string, string> m_parms = new Dictionary<string, string>();
            m_parms.AddValue(Constants.action_gstin, this.gstin);
            m_parms.AddValue(Constants.action_ret_period, this.ret_period);
            m_parms.AddValue(Constants.action, API.APIConstants.Get_CDNA_Invoices_action);
            if (!action_required.IsBlankOrEmpty()) m_parms.AddValue(API.APIConstants.action_flag, action_required);

            string sigData = this.GetSignatureString(m_parms);
            ELDABEXResult<ResponseDataInfo> res = this.Get<ResponseDataInfo>(TxnID);

            //Logging Information
            ReqDataLength = this.ReqDataLength;
            ResDataLength = this.ResDataLength;
            if (res.Result != null)
            {
                if (res.Result.ErrorDesc == null)
                {
                    // An EVC match again returns the token payload in place of invoice data.
                    if (res.Result.HMAC.ContainsIgnoreCase("EVC"))
                    {
                        TokenResponse resultToken = this.Decrypt<TokenResponse>(res.Result);
                        rslt.TxnID = res.Result.HMAC;
                        rslt.TokenResponse = resultToken;
                        rslt.LastJSON = this.LastJson;

                        //Set Error Line
                        rslt.ErrorLine = res.ErrorLine;

                    }
                    else
                    {
                        GSTR1ATotal result = this.Decrypt<GSTR1ATotal>(res.Result);
                        rslt = this.BuildResult<GSTR1ATotal>(res, result);
                        rslt.LastJSON = this.LastJson;
                        rslt.TxnID = res.Result.HMAC;

                        rslt.ErrorLine = res.ErrorLine;


                    }

                }
                else
                {
                    rslt.ErrorDesc = res.Result.ErrorDesc;
                    rslt.TxnID = res.Result.HMAC;
                    rslt.ErrorLine = res.ErrorLine;
                }
            }
            else
            {
                // With no parsed result, TxnID is empty and the HTTP status and raw JSON describe
                // the failure.
                rslt.ErrorLine = res.ErrorLine;
                rslt.TxnID = string.Empty;
                rslt.HTTPStatusCode = res.HTTPStatusCode;
                rslt.JsonResponse = res.JsonResponse;
            }
            return rslt;
        }
    }
}
